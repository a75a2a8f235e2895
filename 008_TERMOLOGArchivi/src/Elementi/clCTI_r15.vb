' Turns a chosen building element code and a thickness string into a layered Opaca, and fills the
' drop-downs used to choose that code. The combo fillers add ListViewItem entries whose Tag holds
' an enum value as an Integer. SpessoriAmmessi lists the thickness combinations offered for each
' code. The Crea_* factories split a dash-separated thickness string, load each layer by name
' through the dammi* helpers, compute U and, when the boundary conditions allow it, copy the
' phase-shift results onto the element. GetValoriStruttura reads stored U, km and Y values for a
' code and thickness from the CTIR15 table, and the class holds no fields, so calls share no
' state.
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe

Namespace Elementi

    ''' <summary>
    ''' Every member is Shared and the class declares no field, so the fillers, the thickness table,
    ''' the factories and the database reader need no setup and can be called in any order. The
    ''' element code enum ties them together: combo items carry it as an Integer tag,
    ''' SpessoriAmmessi and the Crea_* functions switch on it, and its member name (for example
    ''' MLP01) is shown in the drop-down text.
    ''' </summary>
    Public Class clCTI_r15

        ''' <summary>
        ''' Members have no explicit values, so they are numbered from 0 in declaration order: MLP01
        ''' is 0, MLP02 is 1, and CIN05, the last of the 48 members, is 47. The second creaElemento
        ''' overload stores that number in the item Tag, so inserting or reordering a member changes
        ''' the number of every member after it. Each Crea_* factory has Case branches only for the
        ''' codes of one prefix.
        ''' </summary>
        Public Enum E_CODICE_STRUTTURA
            MLP01
            MLP02
            MLP03

            MPI01
            MPI02
            MPI03
            MPI04
            MPI05

            MCO01
            MCO02
            MCO03
            MCO04
            MCO05

            MCV01
            MCV02
            MCV03
            MCV04
            MCV05
            MCV06

            MPF01
            MPF02
            MPF03
            MPF04

            SOL01
            SOL02
            SOL03
            SOL04
            SOL05
            SOL06
            SOL07
            SOL08
            SOL09
            SOL10
            SOL11
            SOL12
            SOL13
            SOL14
            SOL15

            COP01
            COP02
            COP03
            COP04
            COP05

            CIN01
            CIN02
            CIN03
            CIN04
            CIN05
        End Enum

        ''' <summary>
        ''' Categories shown in the first drop-down. In RiempiComboTipiInBaseACategoria each
        ''' category lists the codes of exactly one prefix: MLP, MPI, MCO, MCV, MPF, SOL, COP or
        ''' CIN, in that order. The first creaElemento overload stores these values as Integer tags,
        ''' so a tag read back from a combo item can be cast straight to this enum.
        ''' </summary>
        Public Enum E_CATEGORIA
            ''' <summary>
            ''' The explicit 0 only fixes the start; the members after it take 1 to 7 in order.
            ''' </summary>
            PARETI_LATERIZIO_PIENO =0
            PARETI_PIETRA

            PARETI_MATERIALE_COMPOSITO

            PARETI_CASSA_VUOTA

            PARETI_PREFABBRICATE

            SOLAI_VERSO_ESTERNO

            COPERTURE_PIANE
            COPERTURE_INCLINATE
        End Enum


        ''' <summary>
        ''' Fills listaSpessori with the thickness combinations offered for one element code. The
        ''' ByRef parameter is replaced by a new list on entry, so a list the caller passed in is
        ''' neither modified nor reused. Each entry is semicolon-separated text with one value per
        ''' layer, read left to right. For MLP01, "2;25;2" lines up with the interior plaster, solid
        ''' brick and exterior plaster that Crea_MLP reads as spe(0) to spe(2), in centimetres. The
        ''' Crea_* functions split on '-', not on ';'.
        ''' </summary>
        Public Shared Sub SpessoriAmmessi(codice As E_CODICE_STRUTTURA, ByRef listaSpessori As List(Of String))
            ' With On Error Resume Next any failing statement would be skipped silently. The
            ' caller would then get a partly filled list instead of an exception.
            On Error Resume Next
            ' Assigned before the Select, so the caller's variable always ends up holding a new
            ' list. If no Case matches, which can only happen for an Integer cast outside 0 to 47,
            ' that list stays empty.
            listaSpessori = New List(Of String)
            Select Case codice
                Case E_CODICE_STRUTTURA.MLP01
                    listaSpessori.Add("2;12;2")
                    listaSpessori.Add("2;25;2")
                    listaSpessori.Add("2;38;2")
                    listaSpessori.Add("2;51;2")
                    listaSpessori.Add("2;64;2")
                Case E_CODICE_STRUTTURA.MLP02
                    listaSpessori.Add("1.5;12")
                    listaSpessori.Add("1.5;25")
                    listaSpessori.Add("1.5;38")
                    listaSpessori.Add("1.5;51")
                    listaSpessori.Add("1.5;64")
                Case E_CODICE_STRUTTURA.MLP03
                    listaSpessori.Add("2;25;2")
                    listaSpessori.Add("2;30;2")
                Case E_CODICE_STRUTTURA.MPI01
                    listaSpessori.Add("2;12;2")
                    listaSpessori.Add("2;25;2")
                    listaSpessori.Add("2;38;2")
                    listaSpessori.Add("2;51;2")
                    listaSpessori.Add("2;64;2")
                Case E_CODICE_STRUTTURA.MPI02
                    listaSpessori.Add("2;40;2")
                    listaSpessori.Add("2;50;2")
                    listaSpessori.Add("2;60;2")
                    listaSpessori.Add("2;70;2")
                    listaSpessori.Add("2;80;2")
                    listaSpessori.Add("2;90;2")
                    listaSpessori.Add("2;100;2")
                Case E_CODICE_STRUTTURA.MPI03
                    listaSpessori.Add("2;30;2")
                    listaSpessori.Add("2;40;2")
                    listaSpessori.Add("2;50;2")
                    listaSpessori.Add("2;60;2")
                    listaSpessori.Add("2;70;2")
                Case E_CODICE_STRUTTURA.MPI04
                    ' Some values contain '/' or, further down, parenthesised sums such as
                    ' (4+12+4). They are stored as literal text, and nothing in this method
                    ' evaluates or checks them.
                    listaSpessori.Add("20;2.5/30;20")
                    listaSpessori.Add("25;2.5/30;25")
                    listaSpessori.Add("30;2.5/30;30")
                Case E_CODICE_STRUTTURA.MPI05
                    listaSpessori.Add("20;4;20")
                    listaSpessori.Add("25;4;25")
                    listaSpessori.Add("30;4;30")
                Case E_CODICE_STRUTTURA.MCO01
                    listaSpessori.Add("2;40;2")
                    listaSpessori.Add("2;50;2")
                    listaSpessori.Add("2;60;2")
                    listaSpessori.Add("2;70;2")
                    listaSpessori.Add("2;80;2")
                    listaSpessori.Add("2;90;2")
                    listaSpessori.Add("2;100;2")
                ' MCO02 varies only its third value (5, 10, 15 or 20) and keeps the other four
                ' fixed. Crea_MCO maps these five values to interior plaster, 'Mattoni forati',
                ' 'Riempimento debolmente legato', 'Mattoni pieni' and exterior plaster.
                Case E_CODICE_STRUTTURA.MCO02
                    listaSpessori.Add("2;8;5;25;2")
                    listaSpessori.Add("2;8;10;25;2")
                    listaSpessori.Add("2;8;15;25;2")
                    listaSpessori.Add("2;8;20;25;2")
                Case E_CODICE_STRUTTURA.MCO03
                    listaSpessori.Add("2;20;2")
                    listaSpessori.Add("2;30;2")
                Case E_CODICE_STRUTTURA.MCO04
                    listaSpessori.Add("2;8;2.5/30;5")
                    listaSpessori.Add("2;8;2.5/30;10")
                    listaSpessori.Add("2;8;2.5/30;15")
                    listaSpessori.Add("2;8;2.5/30;20")
                Case E_CODICE_STRUTTURA.MCO05
                    listaSpessori.Add("1;24;2")
                    listaSpessori.Add("1;30;2")
                    listaSpessori.Add("1;40;2")
                Case E_CODICE_STRUTTURA.MCV01
                    listaSpessori.Add("2;8;2.5/30;25;2")
                    listaSpessori.Add("2;12;2.5/30;25;2")
                    listaSpessori.Add("2;8;2.5/30;12;2")
                    listaSpessori.Add("2;12;2.5/30;12;2")
                Case E_CODICE_STRUTTURA.MCV02
                    listaSpessori.Add("2;8;2;25;2")
                    listaSpessori.Add("2;8;12;25;2")
                Case E_CODICE_STRUTTURA.MCV03
                    listaSpessori.Add("2;8;2.5/30;12;2")
                    listaSpessori.Add("2;8;2.5/30;25;2")
                    listaSpessori.Add("2;8;2.5/30;38;2")
                Case E_CODICE_STRUTTURA.MCV04
                    listaSpessori.Add("2;8;4;12;2")
                    listaSpessori.Add("2;8;4;25;2")
                    listaSpessori.Add("2;8;4;38;2")
                Case E_CODICE_STRUTTURA.MCV05
                    listaSpessori.Add("2;12;2.5/30;12")
                Case E_CODICE_STRUTTURA.MCV06
                    listaSpessori.Add("2;12;2.5/30;12")
                Case E_CODICE_STRUTTURA.MPF01
                    listaSpessori.Add("10;1")
                    listaSpessori.Add("15;1")
                    listaSpessori.Add("20;1")
                    listaSpessori.Add("25;1")
                    listaSpessori.Add("30;1")
                Case E_CODICE_STRUTTURA.MPF02
                    listaSpessori.Add("1;2;25;2")
                    listaSpessori.Add("1;2;30;2")
                    listaSpessori.Add("1;4;25;2")
                    listaSpessori.Add("1;4;30;2")
                Case E_CODICE_STRUTTURA.MPF03
                    listaSpessori.Add("1;1;3;5;2")
                    listaSpessori.Add("1;1;3;10;2")
                    listaSpessori.Add("1;1;3;15;2")
                    listaSpessori.Add("1;1;3;20;2")
                    listaSpessori.Add("1;1;3;25;2")
                    listaSpessori.Add("1;1;3;30;2")
                Case E_CODICE_STRUTTURA.MPF04
                    listaSpessori.Add("1;2;10;2")
                    listaSpessori.Add("1;2;15;2")
                    listaSpessori.Add("1;2;20;2")
                    listaSpessori.Add("1;2;25;2")
                    listaSpessori.Add("1;2;30;2")
                Case E_CODICE_STRUTTURA.SOL01
                    ' SOL01 entries end with a parenthesised sum kept as text; Crea_SOL reads this
                    ' fourth value as spe(3) for the predalles layer.
                    listaSpessori.Add("1;4;6;(4+12+4)")
                    listaSpessori.Add("1;4;6;(4+16+4)")
                    listaSpessori.Add("1;4;6;(4+18+4)")
                    listaSpessori.Add("1;4;6;(4+20+4)")
                    listaSpessori.Add("1;4;6;(4+22+4)")
                Case E_CODICE_STRUTTURA.SOL02
                    ' SOL02 to SOL05 each give six combinations: three choices for the third value
                    ' (2, 6 or 12) times two for the fourth. Crea_SOL uses spe(3), the
                    ' parenthesised text, for the slab layer.
                    listaSpessori.Add("1.5;2;2;(2+16);2")
                    listaSpessori.Add("1.5;2;2;(2+24);2")
                    listaSpessori.Add("1.5;2;6;(2+16);2")
                    listaSpessori.Add("1.5;2;6;(2+24);2")
                    listaSpessori.Add("1.5;2;12;(2+16);2")
                    listaSpessori.Add("1.5;2;12;(2+24);2")
                Case E_CODICE_STRUTTURA.SOL03
                    listaSpessori.Add("1.5;2;2;(2+16);2")
                    listaSpessori.Add("1.5;2;2;(2+24);2")
                    listaSpessori.Add("1.5;2;6;(2+16);2")
                    listaSpessori.Add("1.5;2;6;(2+24);2")
                    listaSpessori.Add("1.5;2;12;(2+16);2")
                    listaSpessori.Add("1.5;2;12;(2+24);2")
                Case E_CODICE_STRUTTURA.SOL04
                    listaSpessori.Add("1.5;2;2;(2+4+16);2")
                    listaSpessori.Add("1.5;2;2;(2+4+24);2")
                    listaSpessori.Add("1.5;2;6;(2+4+16);2")
                    listaSpessori.Add("1.5;2;6;(2+4+24);2")
                    listaSpessori.Add("1.5;2;12;(2+4+16);2")
                    listaSpessori.Add("1.5;2;12;(2+4+24);2")
                Case E_CODICE_STRUTTURA.SOL05
                    listaSpessori.Add("1.5;2;2;(2+4+16);2")
                    listaSpessori.Add("1.5;2;2;(2+4+24);2")
                    listaSpessori.Add("1.5;2;6;(2+4+16);2")
                    listaSpessori.Add("1.5;2;6;(2+4+24);2")
                    listaSpessori.Add("1.5;2;12;(2+4+16);2")
                    listaSpessori.Add("1.5;2;12;(2+4+24);2")
                Case E_CODICE_STRUTTURA.SOL06
                    listaSpessori.Add("1.5;3;2;10;2")
                    listaSpessori.Add("1.5;3;2;20;2")
                    listaSpessori.Add("1.5;3;2;30;2")
                    listaSpessori.Add("1.5;3;6;10;2")
                    listaSpessori.Add("1.5;3;6;20;2")
                    listaSpessori.Add("1.5;3;6;30;2")
                    listaSpessori.Add("1.5;3;12;10;2")
                    listaSpessori.Add("1.5;3;12;20;2")
                    listaSpessori.Add("1.5;3;12;30;2")
                Case E_CODICE_STRUTTURA.SOL07
                    listaSpessori.Add("1.5;3;2;10;2")
                    listaSpessori.Add("1.5;3;2;20;2")
                    listaSpessori.Add("1.5;3;2;30;2")
                    listaSpessori.Add("1.5;3;6;10;2")
                    listaSpessori.Add("1.5;3;6;20;2")
                    listaSpessori.Add("1.5;3;6;30;2")
                    listaSpessori.Add("1.5;3;12;10;2")
                    listaSpessori.Add("1.5;3;12;20;2")
                    listaSpessori.Add("1.5;3;12;30;2")
                Case E_CODICE_STRUTTURA.SOL08
                    listaSpessori.Add("1.5;3;10;20")
                    listaSpessori.Add("1.5;3;10;30")
                    listaSpessori.Add("1.5;3;10;40")
                Case E_CODICE_STRUTTURA.SOL09
                    listaSpessori.Add("1.5;3")
                    listaSpessori.Add("1.5;6")
                Case E_CODICE_STRUTTURA.SOL10
                    listaSpessori.Add("1.5;3;10/25;1")
                    listaSpessori.Add("1.5;6;10/25;1")
                Case E_CODICE_STRUTTURA.SOL11
                    listaSpessori.Add("1.5;2;3")
                    listaSpessori.Add("1.5;6;3")
                    listaSpessori.Add("1.5;12;3")
                    listaSpessori.Add("1.5;2;6")
                    listaSpessori.Add("1.5;6;6")
                    listaSpessori.Add("1.5;12;6")
                Case E_CODICE_STRUTTURA.SOL12
                    listaSpessori.Add("1.5;2;3;10/25;1")
                    listaSpessori.Add("1.5;6;3;10/25;1")
                    listaSpessori.Add("1.5;12;3;10/25;1")
                    listaSpessori.Add("1.5;2;6;10/25;1")
                    listaSpessori.Add("1.5;6;6;10/25;1")
                    listaSpessori.Add("1.5;12;6;10/25;1")
                Case E_CODICE_STRUTTURA.SOL13
                    listaSpessori.Add("1.5;3;10;20")
                    listaSpessori.Add("1.5;3;10;30")
                    listaSpessori.Add("1.5;3;10;40")
                Case E_CODICE_STRUTTURA.SOL14
                    listaSpessori.Add("1.5;2;9;6;2")
                Case E_CODICE_STRUTTURA.SOL15
                    listaSpessori.Add("1.5;2;16;2")

                ' COP01 and COP04 pair the second value (16 or 24) with the fifth (2, 6 or 12),
                ' giving 6 entries. COP02 and COP03 also vary the seventh value (2 or 5), giving
                ' 12 entries. In Crea_COP the second, third and fourth values are added together
                ' into a single slab layer.
                Case E_CODICE_STRUTTURA.COP01
                    listaSpessori.Add("2;16;4;2;2;1")
                    listaSpessori.Add("2;16;4;2;6;1")
                    listaSpessori.Add("2;16;4;2;12;1")
                    listaSpessori.Add("2;24;4;2;2;1")
                    listaSpessori.Add("2;24;4;2;6;1")
                    listaSpessori.Add("2;24;4;2;12;1")
                Case E_CODICE_STRUTTURA.COP02
                    listaSpessori.Add("2;16;4;2;2;1;2;5")
                    listaSpessori.Add("2;16;4;2;6;1;2;5")
                    listaSpessori.Add("2;16;4;2;12;1;2;5")
                    listaSpessori.Add("2;16;4;2;2;1;5;5")
                    listaSpessori.Add("2;16;4;2;6;1;5;5")
                    listaSpessori.Add("2;16;4;2;12;1;5;5")
                    listaSpessori.Add("2;24;4;2;2;1;2;5")
                    listaSpessori.Add("2;24;4;2;6;1;2;5")
                    listaSpessori.Add("2;24;4;2;12;1;2;5")
                    listaSpessori.Add("2;24;4;2;2;1;5;5")
                    listaSpessori.Add("2;24;4;2;6;1;5;5")
                    listaSpessori.Add("2;24;4;2;12;1;5;5")
                Case E_CODICE_STRUTTURA.COP03
                    listaSpessori.Add("2;16;4;2;2;1;2;3")
                    listaSpessori.Add("2;16;4;2;6;1;2;3")
                    listaSpessori.Add("2;16;4;2;12;1;2;3")
                    listaSpessori.Add("2;16;4;2;2;1;5;3")
                    listaSpessori.Add("2;16;4;2;6;1;5;3")
                    listaSpessori.Add("2;16;4;2;12;1;5;3")
                    listaSpessori.Add("2;24;4;2;2;1;2;3")
                    listaSpessori.Add("2;24;4;2;6;1;2;3")
                    listaSpessori.Add("2;24;4;2;12;1;2;3")
                    listaSpessori.Add("2;24;4;2;2;1;5;3")
                    listaSpessori.Add("2;24;4;2;6;1;5;3")
                    listaSpessori.Add("2;24;4;2;12;1;5;3")
                Case E_CODICE_STRUTTURA.COP04
                    listaSpessori.Add("2;16;4;2;2;1;3")
                    listaSpessori.Add("2;16;4;2;6;1;3")
                    listaSpessori.Add("2;16;4;2;12;1;3")
                    listaSpessori.Add("2;24;4;2;2;1;3")
                    listaSpessori.Add("2;24;4;2;6;1;3")
                    listaSpessori.Add("2;24;4;2;12;1;3")
                Case E_CODICE_STRUTTURA.COP05
                    ' COP05 entries put the parenthesised slab text first. In Crea_COP this first
                    ' value is the one the predalles Select Case compares against '20' to '30'.
                    listaSpessori.Add("(4+12+4);6;4;1")
                    listaSpessori.Add("(4+16+4);6;4;1")
                    listaSpessori.Add("(4+18+4);6;4;1")
                    listaSpessori.Add("(4+20+4);6;4;1")
                    listaSpessori.Add("(4+22+4);6;4;1")

                ' Every CIN entry ends with the value Crea_CIN uses for the 'Tegole in laterizio'
                ' layer (1.5 here). Crea_CIN adds that layer only when the value is greater than
                ' 0.
                Case E_CODICE_STRUTTURA.CIN01
                    listaSpessori.Add("2;2;4/10;2;1.5")
                    listaSpessori.Add("2;5;4/10;2;1.5")
                Case E_CODICE_STRUTTURA.CIN02
                    listaSpessori.Add("3;2;1.5")
                    listaSpessori.Add("3;5;1.5")
                Case E_CODICE_STRUTTURA.CIN03
                    listaSpessori.Add("2;16;4;2;2;1.5")
                    listaSpessori.Add("2;16;4;2;5;1.5")
                    listaSpessori.Add("2;24;4;2;2;1.5")
                    listaSpessori.Add("2;24;4;2;5;1.5")
                Case E_CODICE_STRUTTURA.CIN04
                    listaSpessori.Add("2;16;4;2;1.5")
                    listaSpessori.Add("2;24;4;2;1.5")
                Case E_CODICE_STRUTTURA.CIN05
                    listaSpessori.Add("3;1.5")
            End Select
        End Sub

        ''' <summary>
        ''' Fills a standard ComboBox with all eight categories, walls first, then floors and roofs.
        ''' RiempiComboCategorie_Pareti and RiempiComboCategorie_SoffittoPavimenti split the same
        ''' list into its first five and last three entries for a DotNetBar ComboBoxEx. Items are
        ''' cleared first, so calling again does not duplicate them.
        ''' </summary>
        Public Shared Sub RiempiComboCategorie(cmb As ComboBox)
            cmb.Items.Clear()
            ' These calls resolve to the Integer overload of creaElemento, because an E_CATEGORIA
            ' converts to Integer but not to E_CODICE_STRUTTURA. The item text is therefore the
            ' plain label, with no code prefix.
            cmb.Items.Add(creaElemento("Pareti in laterizio pieno", E_CATEGORIA.PARETI_LATERIZIO_PIENO))
            cmb.Items.Add(creaElemento("Pareti in pietra", E_CATEGORIA.PARETI_PIETRA))
            cmb.Items.Add(creaElemento("Pareti in materiale composito", E_CATEGORIA.PARETI_MATERIALE_COMPOSITO))

            cmb.Items.Add(creaElemento("Pareti a cassa vuota", E_CATEGORIA.PARETI_CASSA_VUOTA))
            cmb.Items.Add(creaElemento("Pareti prefabbricate", E_CATEGORIA.PARETI_PREFABBRICATE))

            cmb.Items.Add(creaElemento("Solai verso esterno o verso ambienti non climatizzati", E_CATEGORIA.SOLAI_VERSO_ESTERNO))
            cmb.Items.Add(creaElemento("Coperture piane", E_CATEGORIA.COPERTURE_PIANE))
            cmb.Items.Add(creaElemento("Coperture inclinate", E_CATEGORIA.COPERTURE_INCLINATE))
            ' The items are ListViewItem objects, so DisplayMember must name their Text property.
            ' Otherwise the combo would show each object's ToString result instead of the label.
            cmb.DisplayMember = "Text"
        End Sub

        ''' <summary>
        ''' Wall-only subset, in the same order and with the same tags (0 to 4) as the first five
        ''' entries of RiempiComboCategorie. A category tag therefore means the same thing whichever
        ''' filler built the list.
        ''' </summary>
        Public Shared Sub RiempiComboCategorie_Pareti(cmb As DevComponents.DotNetBar.Controls.ComboBoxEx)
            cmb.Items.Clear()
            cmb.Items.Add(creaElemento("Pareti in laterizio pieno", E_CATEGORIA.PARETI_LATERIZIO_PIENO))
            cmb.Items.Add(creaElemento("Pareti in pietra", E_CATEGORIA.PARETI_PIETRA))
            cmb.Items.Add(creaElemento("Pareti in materiale composito", E_CATEGORIA.PARETI_MATERIALE_COMPOSITO))

            cmb.Items.Add(creaElemento("Pareti a cassa vuota", E_CATEGORIA.PARETI_CASSA_VUOTA))
            cmb.Items.Add(creaElemento("Pareti prefabbricate", E_CATEGORIA.PARETI_PREFABBRICATE))
            cmb.DisplayMember = "Text"
        End Sub
        ''' <summary>
        ''' The tags stay 5, 6 and 7, their E_CATEGORIA values, even though these items sit at
        ''' indexes 0 to 2 in this combo. Callers must read the Tag, not SelectedIndex, to get the
        ''' category.
        ''' </summary>
        Public Shared Sub RiempiComboCategorie_SoffittoPavimenti(cmb As DevComponents.DotNetBar.Controls.ComboBoxEx)
            cmb.Items.Clear()
            cmb.Items.Add(creaElemento("Solai verso esterno o verso ambienti non climatizzati", E_CATEGORIA.SOLAI_VERSO_ESTERNO))
            cmb.Items.Add(creaElemento("Coperture piane", E_CATEGORIA.COPERTURE_PIANE))
            cmb.Items.Add(creaElemento("Coperture inclinate", E_CATEGORIA.COPERTURE_INCLINATE))
            cmb.DisplayMember = "Text"
        End Sub


        ''' <summary>
        ''' Refills cmb with the element codes of one category. Each item's text is the code name, '
        ''' - ' and a label, and its Tag is the code's Integer value. The method also widens the
        ''' drop-down list for some categories, and a category with no Case branch leaves the combo
        ''' empty.
        ''' </summary>
        Public Shared Sub RiempiComboTipiInBaseACategoria(cmb As ComboBox, Categoria As E_CATEGORIA)
            ' Minimum width, in pixels, for the open drop-down list. Some categories raise it
            ' below; the others keep 350.
            Dim min As Integer = 350
            cmb.Items.Clear()
            Select Case Categoria
                Case E_CATEGORIA.PARETI_LATERIZIO_PIENO
                    cmb.Items.Add(creaElemento("Muratura in mattoni pieni", E_CODICE_STRUTTURA.MLP01))
                    cmb.Items.Add(creaElemento("Muratura in mattoni pieni faccia a vista", E_CODICE_STRUTTURA.MLP02))
                    cmb.Items.Add(creaElemento("Muratura in laterizio semipieno", E_CODICE_STRUTTURA.MLP03))
                Case E_CATEGORIA.PARETI_PIETRA
                    cmb.Items.Add(creaElemento("Muratura in pietra listata con mattoni", E_CODICE_STRUTTURA.MPI01))
                    cmb.Items.Add(creaElemento("Muratura in pietra", E_CODICE_STRUTTURA.MPI02))
                    cmb.Items.Add(creaElemento("Muratura in blocchi squadrati di tufo", E_CODICE_STRUTTURA.MPI03))
                    cmb.Items.Add(creaElemento("Muratura in pietra con intercapedine", E_CODICE_STRUTTURA.MPI04))
                    cmb.Items.Add(creaElemento("Muratura in pietra con intercapedine isolata", E_CODICE_STRUTTURA.MPI05))
                Case E_CATEGORIA.PARETI_MATERIALE_COMPOSITO
                    cmb.Items.Add(creaElemento("Muratura mattoni e sassi", E_CODICE_STRUTTURA.MCO01))
                    cmb.Items.Add(creaElemento("Muratura a sacco con riempimento debolmente legato", E_CODICE_STRUTTURA.MCO02))
                    cmb.Items.Add(creaElemento("Muratura in blocchi forati di calcestruzzo", E_CODICE_STRUTTURA.MCO03))
                    cmb.Items.Add(creaElemento("Muratura a cassa vuota con blocchi in calcestruzzo", E_CODICE_STRUTTURA.MCO04))
                    cmb.Items.Add(creaElemento("Muratura in blocchi pieni di calcestruzzo cellulare", E_CODICE_STRUTTURA.MCO05))
                    min = 400
                Case E_CATEGORIA.PARETI_CASSA_VUOTA
                    cmb.Items.Add(creaElemento("Muratura a cassa vuota in laterizio forato -1-", E_CODICE_STRUTTURA.MCV01))
                    cmb.Items.Add(creaElemento("Muratura a cassa vuota in laterizio forato -2-", E_CODICE_STRUTTURA.MCV02))
                    cmb.Items.Add(creaElemento("Muratura in mattoni pieni con intercapedine o isolamento leggero -1-", E_CODICE_STRUTTURA.MCV03))
                    cmb.Items.Add(creaElemento("Muratura in mattoni pieni con intercapedine o isolamento leggero -2-", E_CODICE_STRUTTURA.MCV04))
                    cmb.Items.Add(creaElemento("Muratura a cassa vuota in laterizio forato e mattoni faccia a vista forati", E_CODICE_STRUTTURA.MCV05))
                    cmb.Items.Add(creaElemento("Muratura a cassa vuota in laterizio forato e mattoni faccia a vista pieni", E_CODICE_STRUTTURA.MCV06))
                    min = 550
                Case E_CATEGORIA.PARETI_PREFABBRICATE
                    cmb.Items.Add(creaElemento("Parete in calcestruzzo", E_CODICE_STRUTTURA.MPF01))
                    cmb.Items.Add(creaElemento("Parete in laterizio + pannello prefabbricato", E_CODICE_STRUTTURA.MPF02))
                    cmb.Items.Add(creaElemento("Parete prefabbricata in calcestruzzo isolato -1-", E_CODICE_STRUTTURA.MPF03))
                    cmb.Items.Add(creaElemento("Parete prefabbricata in calcestruzzo isolato -2-", E_CODICE_STRUTTURA.MPF04))
                Case E_CATEGORIA.COPERTURE_PIANE
                    cmb.Items.Add(creaElemento("Copertura piana non praticabile -1-", E_CODICE_STRUTTURA.COP01))
                    cmb.Items.Add(creaElemento("Copertura piana non praticabile -2-", E_CODICE_STRUTTURA.COP02))
                    cmb.Items.Add(creaElemento("Copertura piana praticabile -1-", E_CODICE_STRUTTURA.COP03))
                    cmb.Items.Add(creaElemento("Copertura piana praticabile -2-", E_CODICE_STRUTTURA.COP04))
                    cmb.Items.Add(creaElemento("Solaio a lastre tralicciate in c.a.con blocchi di alleggerimento in polistirene (solaio prefabbricato tipo 'predalles')", E_CODICE_STRUTTURA.COP05))
                    ' This category and SOLAI_VERSO_ESTERNO raise the minimum to 800, the largest
                    ' value used here. COPERTURE_INCLINATE, PARETI_LATERIZIO_PIENO, PARETI_PIETRA
                    ' and PARETI_PREFABBRICATE assign nothing and keep 350.
                    min = 800
                Case E_CATEGORIA.COPERTURE_INCLINATE
                    cmb.Items.Add(creaElemento("Copertura inclinata in legno -1-", E_CODICE_STRUTTURA.CIN01))
                    cmb.Items.Add(creaElemento("Copertura inclinata in legno -2-", E_CODICE_STRUTTURA.CIN02))
                    cmb.Items.Add(creaElemento("Copertura inclinata (solaio laterocemento) -1-", E_CODICE_STRUTTURA.CIN03))
                    cmb.Items.Add(creaElemento("Copertura inclinata (solaio laterocemento) -2-", E_CODICE_STRUTTURA.CIN04))
                    cmb.Items.Add(creaElemento("Copertura inclinata in legno -3-", E_CODICE_STRUTTURA.CIN05))
                Case E_CATEGORIA.SOLAI_VERSO_ESTERNO
                    cmb.Items.Add(creaElemento("Solaio a lastre tralicciate in c.a.con blocchi di alleggerimento in polistirene (solaio prefabbricato tipo 'predalles')", E_CODICE_STRUTTURA.SOL01))
                    cmb.Items.Add(creaElemento("Solaio in laterocemento - blocchi collaboranti -1- (Rif. C)", E_CODICE_STRUTTURA.SOL02))
                    cmb.Items.Add(creaElemento("Solaio in laterocemento - blocchi collaboranti -2- (Rif. C)", E_CODICE_STRUTTURA.SOL03))
                    cmb.Items.Add(creaElemento("Solaio in laterocemento – blocchi non collaboranti -1- (Rif. C)", E_CODICE_STRUTTURA.SOL04))
                    cmb.Items.Add(creaElemento("Solaio in laterocemento – blocchi non collaboranti -2- (Rif. C)", E_CODICE_STRUTTURA.SOL05))
                    cmb.Items.Add(creaElemento("Solaio in calcestruzzo -1- (Rif. C)", E_CODICE_STRUTTURA.SOL06))
                    cmb.Items.Add(creaElemento("Solaio in calcestruzzo -2- (Rif. C)", E_CODICE_STRUTTURA.SOL07))
                    cmb.Items.Add(creaElemento("Solaio contro-terra in calcestruzzo -3- (Rif. C)", E_CODICE_STRUTTURA.SOL08))
                    cmb.Items.Add(creaElemento("Solaio in legno -1- (Rif. C)", E_CODICE_STRUTTURA.SOL09))
                    cmb.Items.Add(creaElemento("Solaio in legno -2- (Rif. C)", E_CODICE_STRUTTURA.SOL10))
                    cmb.Items.Add(creaElemento("Solaio in legno -3- (Rif. C)", E_CODICE_STRUTTURA.SOL11))
                    cmb.Items.Add(creaElemento("Solaio in legno -4- (Rif. C)", E_CODICE_STRUTTURA.SOL12))
                    cmb.Items.Add(creaElemento("Solaio contro-terra in calcestruzzo", E_CODICE_STRUTTURA.SOL13))
                    cmb.Items.Add(creaElemento("Solaio a profilati in acciaio e tavelloni in laterizio", E_CODICE_STRUTTURA.SOL14))
                    cmb.Items.Add(creaElemento("Solaio a profilati in acciaio e pignatte in laterizio", E_CODICE_STRUTTURA.SOL15))
                    min = 800
            End Select
            cmb.DisplayMember = "Text"
            ' The open list is never narrower than the combo itself. With a 300-pixel combo and
            ' PARETI_CASSA_VUOTA, min is 550, so DropDownWidth becomes 550; with a 900-pixel combo
            ' it stays 900. IIf evaluates both branches and returns Object, which is converted
            ' back to Integer on assignment.
            cmb.DropDownWidth = IIf(cmb.Width > min, cmb.Width, min)

        End Sub

        ''' <summary>
        ''' Builds a combo item with the label as its text and the raw Integer as its Tag. It is
        ''' reached with E_CATEGORIA values, which widen to Integer.
        ''' </summary>
        Private Shared Function creaElemento(testo As String, tag As Integer) As ListViewItem
            On Error Resume Next
            Dim it As New ListViewItem(testo)
            it.Tag = tag
            Return it
        End Function

        ''' <summary>
        ''' Overload chosen for element codes. The text is prefixed with the enum member name, so
        ''' MLP01 with 'Muratura in mattoni pieni' shows as 'MLP01 - Muratura in mattoni pieni'. The
        ''' Tag is stored as Integer (0 for MLP01), matching the other overload, so code reading a
        ''' Tag from either filler gets an Integer.
        ''' </summary>
        Private Shared Function creaElemento(testo As String, tag As E_CODICE_STRUTTURA) As ListViewItem
            On Error Resume Next
            Dim it As New ListViewItem(tag.ToString + " - " + testo)
            it.Tag = CInt(tag)
            Return it
        End Function


#Region "Creazione opache"
        ''' <summary>
        ''' Builds a pitched-roof Opaca for a CIN code from a dash-separated thickness string in
        ''' centimetres. Layers are added from the interior adduttanza to the exterior one, each
        ''' value multiplied by 10 before it reaches its material. Afterwards the name gets the
        ''' total thickness, U is calculated, and the phase-shift results are copied onto the
        ''' element when DeltaTMax is non-zero. A code with no CIN branch adds no layers but still
        ''' gets the suffix and goes through the calculations.
        ''' </summary>
        Public Shared Function Crea_CIN(Codice As E_CODICE_STRUTTURA, nomedb As String, spessore As String) As Opaca
            ' With On Error Resume Next any failing statement is skipped and the next one runs. If
            ' the thickness string has too few parts, spe(i) throws, the whole Materiali.Add on
            ' that line is skipped and that layer is simply absent; no error reaches the caller.
            On Error Resume Next
            Dim c As New Opaca(Nothing, "")
            c.Tipo = "Parete"
            ' Every Crea_* function fixes the municipality to Milano. Comune.FromComuneToId later
            ' turns it into the id passed to the phase-shift calculator, so the results copied
            ' onto the element are computed for that municipality.
            c.ComuneSfasamento = "Milano"
            c.Anno_Struttura = 2000
            ' A new GUID on each call, so two calls with the same code and thicknesses return
            ' elements with distinct identifiers.
            c.GUID = Guid.NewGuid.ToString
            c.Note = ""
            c.siGlaser = False
            c.siSfasa = False
            c.siTrasm = False
            c.DisperdeVerso = "Esterno"
            ' Disposizione is 'Inclinata' while Orientamento is horizontal. Both adduttanza calls
            ' in this function pass True for Orizzontale and Ascendente, so both surface layers
            ' are the 'flusso verticale ascendente' records.
            c.Disposizione = "Inclinata"
            c.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
            c.CC = New Archivi.Glaser.CondizioniAlContorno
            ' Splits on '-' only: '3-2-1.5' gives three strings indexed 0 to 2. The parts stay
            ' strings, and each 10 * spe(i) relies on VB converting the text to Double; a part
            ' that cannot be converted makes that line fail and be skipped.
            Dim spe() As String = spessore.Split("-")
            Select Case Codice
                Case E_CODICE_STRUTTURA.CIN01
                    c.Nome = "Copertura inclinata in legno -1-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, True))
                    c.Materiali.Add(dammiMateriale(nomedb, "Assito in legno", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pannello isolante in polistirolo", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Intercapedine debolmente ventilata", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Assito in legno", 10 * spe(3)))
                    ' The comparison converts the string to a number. A value of 0 leaves out the
                    ' tile layer, so the exterior adduttanza follows the last boarding layer
                    ' directly.
                    If spe(4) > 0 Then
                        c.Materiali.Add(dammiMateriale(nomedb, "Tegole in laterizio", 10 * spe(4)))
                    End If
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, True))
                Case E_CODICE_STRUTTURA.CIN02
                    c.Nome = "Copertura inclinata in legno -2-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, True))
                    ' CIN02 with '3-2-1.5' gives 30 mm of boarding, 20 mm of polystyrene panel
                    ' and, because 1.5 > 0, 15 mm of tiles.
                    c.Materiali.Add(dammiMateriale(nomedb, "Assito in legno", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pannello isolante in polistirolo", 10 * spe(1)))
                    If spe(2) > 0 Then
                        c.Materiali.Add(dammiMateriale(nomedb, "Tegole in laterizio", 10 * spe(2)))
                    End If
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, True))
                Case E_CODICE_STRUTTURA.CIN03
                    c.Nome = "Copertura inclinata (solaio laterocemento) -1-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    ' CDbl is needed before adding, because spe holds strings and '+' between two
                    ' strings concatenates: '16' + '4' would give '164'. With the conversions,
                    ' '2-16-4-2-2-1.5' gives 20 mm of plaster and one slab layer of 10 * (16 + 4 +
                    ' 2) = 220 mm. It then adds a 20 mm polystyrene panel and 15 mm of tiles.
                    c.Materiali.Add(dammiMateriale(nomedb, "Soletta blocchi in laterizio+travetti in cls (R=0,330m2K/W)", 10 * (CDbl(spe(1)) + CDbl(spe(2)) + CDbl(spe(3)))))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pannello isolante in polistirolo", 10 * spe(4)))
                    If spe(5) > 0 Then
                        c.Materiali.Add(dammiMateriale(nomedb, "Tegole in laterizio", 10 * spe(5)))
                    End If
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, True))
                Case E_CODICE_STRUTTURA.CIN04
                    c.Nome = "Copertura inclinata (solaio laterocemento) -2-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Soletta blocchi in laterizio+travetti in cls (R=0,330m2K/W)", 10 * (CDbl(spe(1)) + CDbl(spe(2)) + CDbl(spe(3)))))
                    If spe(4) > 0 Then
                        c.Materiali.Add(dammiMateriale(nomedb, "Tegole in laterizio", 10 * spe(4)))
                    End If
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, True))
                Case E_CODICE_STRUTTURA.CIN05
                    c.Nome = "Copertura inclinata in legno -3-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, True))
                    c.Materiali.Add(dammiMateriale(nomedb, "Assito in legno", 10 * spe(0)))
                    If spe(1) > 0 Then
                        c.Materiali.Add(dammiMateriale(nomedb, "Tegole in laterizio", 10 * spe(1)))
                    End If
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, True))
            End Select
            ' Appends the thickness in centimetres, taken from c.Spessore divided by 10 and
            ' matching the millimetre values given to the layers. An element reporting 310 gets '
            ' s=31 cm'. It runs after every layer has been added.
            c.Nome += String.Format(String.Format(" s={0} cm", c.Spessore / 10))
            c.NomeDB = nomedb
            ' Called only once the layer list is complete and NomeDB is set.
            c.CalcolaU()
            ' Turns the fixed 'Milano' name into the municipality id the phase-shift calculator
            ' takes.
            Dim cod_Com As Integer = Comune.FromComuneToId(c.ComuneSfasamento, nomedb)
            ' The calculator receives the finished element, the municipality id, the database name
            ' and the orientation. The last argument, True, is the same in every Crea_* function.
            Dim sfasamento As New Archivi.Sfasamento.Sfasamento_Calcolo(c, cod_Com, nomedb, c.Orientamento, True)
            ' The calculator settings are applied and its results copied only when its boundary
            ' conditions report a non-zero DeltaTMax. Otherwise the phase-shift, attenuation and
            ' admittance fields of c keep their initial values, and no error is raised.
            If sfasamento.CondizioniAlContorno.DeltaTMax <> 0 Then
                ' Light colour, irradiation turned off and the element's own orientation are all
                ' set before Calcola is called with 24. The Risultati read next come from that
                ' call.
                sfasamento.Colore = Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_CHIARO
                sfasamento.CalcolaIrraggiamento = False
                sfasamento.Direzione = c.Orientamento
                sfasamento.Calcola(24)
                ' Copies onto c the phase shift, the attenuation, the two thermal capacities, the
                ' modulus and phase of Y11 and Y22, and the modulus of Y12.
                c.Sfasamento = sfasamento.Risultati.Sfasamento
                c.Attenuazione = sfasamento.Risultati.Attenuazione
                c.Sfasamento_C1 = sfasamento.Risultati.CapacitaTermica1
                c.Sfasamento_C2 = sfasamento.Risultati.CapacitaTermica2
                c.Sfasamento_Y11_Modulo = sfasamento.Risultati.Y11.Modulo
                c.Sfasamento_Y11_Sfasamento = sfasamento.Risultati.Y11.Sfasamento
                c.Sfasamento_Y22_Modulo = sfasamento.Risultati.Y22.Modulo
                c.Sfasamento_Y22_Sfasamento = sfasamento.Risultati.Y22.Sfasamento
                c.Sfasamento_Y12_Modulo = sfasamento.Risultati.Y12.Modulo
            End If
            Return c
        End Function

#Region "Copertura piane e copertura inclinata e solaio su esterno"
        ''' <summary>
        ''' Flat-roof factory; the defaults match Crea_CIN except Disposizione 'Orizzontale'. The
        ''' caller's ascendente flag selects the 'ascendente' or 'discendente' adduttanza records.
        ''' COP01 to COP04 share their first four layers (interior plaster, a slab built from three
        ''' summed values, screed and membrane) and differ in what goes on top. COP05 is a predalles
        ''' slab whose material record is chosen from its first value.
        ''' </summary>
        Public Shared Function Crea_COP(Codice As E_CODICE_STRUTTURA, nomedb As String, spessore As String, ascendente As Boolean) As Opaca
            On Error Resume Next
            Dim c As New Opaca(Nothing, "")
            c.Tipo = "Parete"
            c.ComuneSfasamento = "Milano"
            c.Anno_Struttura = 2000
            c.GUID = Guid.NewGuid.ToString
            c.Note = ""
            c.siGlaser = False
            c.siSfasa = False
            c.siTrasm = False
            c.DisperdeVerso = "Esterno"
            c.Disposizione = "Orizzontale"
            c.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
            c.CC = New Archivi.Glaser.CondizioniAlContorno
            Dim spe() As String = spessore.Split("-")
            Select Case Codice
                Case E_CODICE_STRUTTURA.COP01
                    c.Nome = "Copertura piana non praticabile -1-"
                    ' ascendente is applied to both surfaces, so within one element the interior
                    ' and exterior records always share the same flow direction.
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    ' As in Crea_CIN, the three middle values are converted with CDbl before
                    ' summing. '2-24-4-2-6-1' yields 20 mm of plaster, a 300 mm slab, 60 mm of
                    ' screed and 10 mm of membrane.
                    c.Materiali.Add(dammiMateriale(nomedb, "Soletta blocchi in laterizio+travetti in cls (R=0,330m2K/W)", 10 * (CDbl(spe(1)) + CDbl(spe(2)) + CDbl(spe(3)))))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls ordinario (sp=2cm)", 10 * spe(4)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Membrana impermeabilizzante bituminosa", 10 * spe(5)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.COP02
                    c.Nome = "Copertura piana non praticabile -2-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Soletta blocchi in laterizio+travetti in cls (R=0,330m2K/W)", 10 * (CDbl(spe(1)) + CDbl(spe(2)) + CDbl(spe(3)))))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls ordinario (sp=2cm)", 10 * spe(4)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Membrana impermeabilizzante bituminosa", 10 * spe(5)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pannello isolante in polistirolo", 10 * spe(6)))
                    ' COP02 adds a polystyrene panel from spe(6) and gravel from spe(7). COP03 has
                    ' the same shape with klinker paving in place of the gravel. COP04 drops the
                    ' panel, so its klinker comes from spe(6).
                    c.Materiali.Add(dammiMateriale(nomedb, "Ghiaione-ciottoli di fiume", 10 * spe(7)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.COP03
                    c.Nome = "Copertura piana praticabile -1-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Soletta blocchi in laterizio+travetti in cls (R=0,330m2K/W)", 10 * (CDbl(spe(1)) + CDbl(spe(2)) + CDbl(spe(3)))))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls ordinario (sp=2cm)", 10 * spe(4)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Membrana impermeabilizzante bituminosa", 10 * spe(5)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pannello isolante in polistirolo", 10 * spe(6)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione esterna-klinker", 10 * spe(7)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.COP04
                    c.Nome = "Copertura piana praticabile -2-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Soletta blocchi in laterizio+travetti in cls (R=0,330m2K/W)", 10 * (CDbl(spe(1)) + CDbl(spe(2)) + CDbl(spe(3)))))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls ordinario (sp=2cm)", 10 * spe(4)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Membrana impermeabilizzante bituminosa", 10 * spe(5)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione esterna-klinker", 10 * spe(6)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.COP05
                    c.Nome = "Solaio a lastre tralicciate in c.a.con blocchi di alleggerimento in polistirene (solaio prefabbricato tipo 'predalles')"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    ' Select Case compares the raw string, so only the exact texts '20', '24',
                    ' '26', '28' and '30' pick their matching predalles record. Anything else,
                    ' such as '20.0' or '22', falls to Case Else and gets the 20 cm record. Every
                    ' branch still sets the thickness to 10 * spe(0), so '22' becomes a 220 mm
                    ' layer of the 20 cm record.
                    Select Case spe(0)
                        Case "20"
                            c.Materiali.Add(dammiMateriale(nomedb, "Solaio a lastre tralicciate in c.a. con PSE (predalles), sp 20cm, R=0,347m2k/W", 10 * spe(0)))
                        Case "24"
                            c.Materiali.Add(dammiMateriale(nomedb, "Solaio a lastre tralicciate in c.a. con PSE (predalles), sp 24cm, R=0,409m2k/W", 10 * spe(0)))
                        Case "26"
                            c.Materiali.Add(dammiMateriale(nomedb, "Solaio a lastre tralicciate in c.a. con PSE (predalles), sp 26cm, R=0,439m2k/W", 10 * spe(0)))
                        Case "28"
                            c.Materiali.Add(dammiMateriale(nomedb, "Solaio a lastre tralicciate in c.a. con PSE (predalles), sp 28cm, R=0,470m2k/W", 10 * spe(0)))
                        Case "30"
                            c.Materiali.Add(dammiMateriale(nomedb, "Solaio a lastre tralicciate in c.a. con PSE (predalles), sp 30cm, R=0,500m2k/W", 10 * spe(0)))
                        Case Else
                            c.Materiali.Add(dammiMateriale(nomedb, "Solaio a lastre tralicciate in c.a. con PSE (predalles), sp 20cm, R=0,347m2k/W", 10 * spe(0)))
                    End Select
                    ' The remaining COP05 layers are read from spe(1) to spe(3): lightweight
                    ' screed, cement mortar and ceramic tiles.
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls alleggerito (sp=6cm)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Piastrelle in ceramica/porcellana", 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
            End Select
            ' Same closing sequence as Crea_CIN: thickness suffix, NomeDB, U, then the phase-shift
            ' block guarded by DeltaTMax.
            c.Nome += String.Format(String.Format(" s={0} cm", c.Spessore / 10))
            c.NomeDB = nomedb
            c.CalcolaU()
            Dim cod_Com As Integer = Comune.FromComuneToId(c.ComuneSfasamento, nomedb)
            Dim sfasamento As New Archivi.Sfasamento.Sfasamento_Calcolo(c, cod_Com, nomedb, c.Orientamento, True)
            If sfasamento.CondizioniAlContorno.DeltaTMax <> 0 Then
                sfasamento.Colore = Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_CHIARO
                sfasamento.CalcolaIrraggiamento = False
                sfasamento.Direzione = c.Orientamento
                sfasamento.Calcola(24)
                c.Sfasamento = sfasamento.Risultati.Sfasamento
                c.Attenuazione = sfasamento.Risultati.Attenuazione
                c.Sfasamento_C1 = sfasamento.Risultati.CapacitaTermica1
                c.Sfasamento_C2 = sfasamento.Risultati.CapacitaTermica2
                c.Sfasamento_Y11_Modulo = sfasamento.Risultati.Y11.Modulo
                c.Sfasamento_Y11_Sfasamento = sfasamento.Risultati.Y11.Sfasamento
                c.Sfasamento_Y22_Modulo = sfasamento.Risultati.Y22.Modulo
                c.Sfasamento_Y22_Sfasamento = sfasamento.Risultati.Y22.Sfasamento
                c.Sfasamento_Y12_Modulo = sfasamento.Risultati.Y12.Modulo
            End If
            Return c
        End Function

#End Region

#Region "Solai"
        ''' <summary>
        ''' Builds a floor element for a SOL code. Its Tipo is 'Pavimento'; every other factory here
        ''' sets 'Parete'. Layers run from the interior adduttanza through the floor finish to the
        ''' lowest layer and the exterior adduttanza, with ascendente passed to both adduttanza
        ''' lookups. Each dash-separated value becomes one layer of 10 times its value; unlike
        ''' Crea_COP and Crea_CIN, no branch sums values.
        ''' </summary>
        Public Shared Function Crea_SOL(Codice As E_CODICE_STRUTTURA, nomedb As String, spessore As String, ascendente As Boolean) As Opaca
            On Error Resume Next
            Dim c As New Opaca(Nothing, "")
            c.Tipo = "Pavimento"
            c.ComuneSfasamento = "Milano"
            c.Anno_Struttura = 2000
            c.GUID = Guid.NewGuid.ToString
            c.Note = ""
            c.siGlaser = False
            c.siSfasa = False
            c.siTrasm = False
            c.DisperdeVerso = "Esterno"
            c.Disposizione = "Orizzontale"
            c.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
            c.CC = New Archivi.Glaser.CondizioniAlContorno
            Dim spe() As String = spessore.Split("-")
            Select Case Codice
                Case E_CODICE_STRUTTURA.SOL01
                    c.Nome = "Solaio a lastre tralicciate in c.a.con blocchi di alleggerimento in polistirene (solaio prefabbricato tipo 'predalles')"
                    ' SOL01 reads four values: tiles, cement base, lightweight screed and a
                    ' predalles slab. Here the slab is always the 20 cm record whatever spe(3)
                    ' holds, whereas COP05 chooses the record by thickness.
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Piastrelle in ceramica/porcellana", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Sottofondo in cls-malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls alleggerito (sp=6cm ro=1600kg/m³)", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Solaio a lastre tralicciate in c.a. con PSE (predalles), sp 20cm, R=0,347m2K/W", 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL02
                    c.Nome = "Solaio in laterocemento - blocchi collaboranti -1- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in calcestruzzo alleggerito", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Soletta blocchi in laterizio+travetti in cls (R=0,300m2K/W)", 10 * spe(3)))
                    ' SOL02 to SOL07, SOL14 and SOL15 end with dammiIntonaco1800 before the
                    ' exterior adduttanza. SOL02 with '1.5-2-6-20-2' gives layers of 15, 20, 60,
                    ' 200 and 20 mm.
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL03
                    c.Nome = "Solaio in laterocemento - blocchi collaboranti -2- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls ordinario (sp=2cm)", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Soletta blocchi in laterizio+travetti in cls (R=0,330m2K/W)", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL04
                    c.Nome = "Solaio in laterocemento – blocchi non collaboranti -1- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in calcestruzzo alleggerito", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Soletta blocchi in laterizio+travetti in cls (R=0,330m2K/W)", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL05
                    c.Nome = "Solaio in laterocemento – blocchi non collaboranti -2- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls ordinario (sp=2cm)", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Soletta blocchi in laterizio+travetti in cls (R=0,330m2K/W)", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL06
                    c.Nome = "Solaio in calcestruzzo -1- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls alleggerito (sp=2cm)", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Calcestruzzo armato", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL07
                    c.Nome = "Solaio in calcestruzzo -2- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls ordinario (sp=2cm)", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Calcestruzzo armato (getto)", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                ' SOL08 and SOL13 build the same four layers (gres, mortar, concrete and gravel)
                ' and have no plaster layer.
                Case E_CODICE_STRUTTURA.SOL08
                    c.Nome = "Solaio contro-terra in calcestruzzo -3- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Calcestruzzo", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Ghiaione-ciottoli di fiume", 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL09
                    c.Nome = "Solaio in legno -1- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Assito in legno (sp=3cm)", 10 * spe(1)))
                    ' Some wooden-floor records carry a thickness in their name, such as
                    ' 'sp=10cm', but the layer still receives 10 * spe(i) from the input string.
                    c.Materiali.Add(dammiMateriale(nomedb, "Travi secondarie-legno + intercapedine d´aria (sp=10cm)", 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL10
                    c.Nome = "Solaio in legno -2- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Assito in legno (sp=3cm)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Travi secondarie-legno + intercapedine d´aria (sp=10cm)", 10 * spe(2)))
                    ' SOL10 and SOL12 add a plywood ceiling layer from their last value. SOL11 and
                    ' SOL12 insert a lightweight screed as the second value, which moves boarding
                    ' and beams one index later.
                    c.Materiali.Add(dammiMateriale(nomedb, "Intonaco interno (pannello legno compensato)", 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL11
                    c.Nome = "Solaio in legno -3- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls alleggerito (sp=2cm)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Assito in legno (sp=3cm)", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Travi secondarie-legno + intercapedine d´aria (sp=10cm)", 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL12
                    c.Nome = "Solaio in legno -4- (Rif. C)"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Massetto in cls alleggerito (sp=2cm)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Assito in legno (sp=3cm)", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Travi secondarie-legno + intercapedine d´aria (sp=10cm)", 10 * spe(3)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Intonaco interno (pannello legno compensato)", 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL13
                    c.Nome = "Solaio contro-terra in calcestruzzo"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Calcestruzzo", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Ghiaione-ciottoli di fiume", 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL14
                    c.Nome = "Solaio a profilati in acciaio e tavelloni in laterizio"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Calcestruzzo alleggerito (vermiculite)", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Tavelloni in laterizio", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
                Case E_CODICE_STRUTTURA.SOL15
                    c.Nome = "Solaio a profilati in acciaio e pignatte in laterizio"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, True, ascendente))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pavimentazione interna-gres", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Malta di cemento", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pignatte in laterizio", 10 * spe(2)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, True, ascendente))
            End Select
            ' Closing sequence identical to Crea_CIN: the suffix from c.Spessore / 10, U, then
            ' phase-shift results copied only when DeltaTMax is non-zero.
            c.Nome += String.Format(String.Format(" s={0} cm", c.Spessore / 10))
            c.NomeDB = nomedb
            c.CalcolaU()
            Dim cod_Com As Integer = Comune.FromComuneToId(c.ComuneSfasamento, nomedb)
            Dim sfasamento As New Archivi.Sfasamento.Sfasamento_Calcolo(c, cod_Com, nomedb, c.Orientamento, True)
            If sfasamento.CondizioniAlContorno.DeltaTMax <> 0 Then
                sfasamento.Colore = Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_CHIARO
                sfasamento.CalcolaIrraggiamento = False
                sfasamento.Direzione = c.Orientamento
                sfasamento.Calcola(24)
                c.Sfasamento = sfasamento.Risultati.Sfasamento
                c.Attenuazione = sfasamento.Risultati.Attenuazione
                c.Sfasamento_C1 = sfasamento.Risultati.CapacitaTermica1
                c.Sfasamento_C2 = sfasamento.Risultati.CapacitaTermica2
                c.Sfasamento_Y11_Modulo = sfasamento.Risultati.Y11.Modulo
                c.Sfasamento_Y11_Sfasamento = sfasamento.Risultati.Y11.Sfasamento
                c.Sfasamento_Y22_Modulo = sfasamento.Risultati.Y22.Modulo
                c.Sfasamento_Y22_Sfasamento = sfasamento.Risultati.Y22.Sfasamento
                c.Sfasamento_Y12_Modulo = sfasamento.Risultati.Y12.Modulo
            End If
            Return c
        End Function
#End Region

#Region "Pareti prefabbricate"
        ''' <summary>
        ''' Builds a vertical prefabricated wall for an MPF code, with Disposizione 'Verticale' and
        ''' vertical orientation. Every adduttanza call here passes Orizzontale False, which selects
        ''' the 'flusso orizzontale' records for both sides.
        ''' </summary>
        Public Shared Function Crea_MPF(Codice As E_CODICE_STRUTTURA, nomedb As String, spessore As String) As Opaca
            On Error Resume Next
            Dim c As New Opaca(Nothing, "")
            c.Tipo = "Parete"
            c.ComuneSfasamento = "Milano"
            c.Anno_Struttura = 2000
            c.GUID = Guid.NewGuid.ToString
            c.Note = ""
            c.siGlaser = False
            c.siSfasa = False
            c.siTrasm = False
            c.DisperdeVerso = "Esterno"
            c.Disposizione = "Verticale"
            c.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
            c.CC = New Archivi.Glaser.CondizioniAlContorno
            Dim spe() As String = spessore.Split("-")
            Select Case Codice
                Case E_CODICE_STRUTTURA.MPF01
                    c.Nome = "Parete in calcestruzzo"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiMateriale(nomedb, "Parete in cls", 10 * spe(0)))
                    ' MPF01 reads just two values: '20-1' gives a 200 mm concrete wall followed by
                    ' 10 mm of the 'Intonaco interno' record. The plaster comes after the
                    ' concrete, whereas MPF03 and MPF04 put it first.
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(1)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MPF02
                    c.Nome = "Parete in laterizio + pannello prefabbricato"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiMateriale(nomedb, "Assito in legno", 10 * spe(0)))
                    ' MPF02 reads four values (boarding, glass-fibre panel, semi-solid bricks and
                    ' exterior plaster) and adds no interior plaster layer.
                    c.Materiali.Add(dammiMateriale(nomedb, "Pannello isolante in fibra di vetro", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni semipieni (R=0,625 m2K/W)", 10 * spe(2)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MPF03
                    c.Nome = "Parete prefabbricata in calcestruzzo isolato -1-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Assito in legno", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pannello isolante in fibra di vetro", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi in cls", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MPF04
                    c.Nome = "Parete prefabbricata in calcestruzzo isolato -2-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Pannello isolante in fibra di vetro", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi in cls", 10 * spe(2)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
            End Select
            ' Same closing sequence as the other factories; here the phase-shift calculator
            ' receives the vertical orientation through c.Orientamento.
            c.Nome += String.Format(String.Format(" s={0} cm", c.Spessore / 10))
            c.NomeDB = nomedb
            c.CalcolaU()
            Dim cod_Com As Integer = Comune.FromComuneToId(c.ComuneSfasamento, nomedb)
            Dim sfasamento As New Archivi.Sfasamento.Sfasamento_Calcolo(c, cod_Com, nomedb, c.Orientamento, True)
            If sfasamento.CondizioniAlContorno.DeltaTMax <> 0 Then
                sfasamento.Colore = Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_CHIARO
                sfasamento.CalcolaIrraggiamento = False
                sfasamento.Direzione = c.Orientamento
                sfasamento.Calcola(24)
                c.Sfasamento = sfasamento.Risultati.Sfasamento
                c.Attenuazione = sfasamento.Risultati.Attenuazione
                c.Sfasamento_C1 = sfasamento.Risultati.CapacitaTermica1
                c.Sfasamento_C2 = sfasamento.Risultati.CapacitaTermica2
                c.Sfasamento_Y11_Modulo = sfasamento.Risultati.Y11.Modulo
                c.Sfasamento_Y11_Sfasamento = sfasamento.Risultati.Y11.Sfasamento
                c.Sfasamento_Y22_Modulo = sfasamento.Risultati.Y22.Modulo
                c.Sfasamento_Y22_Sfasamento = sfasamento.Risultati.Y22.Sfasamento
                c.Sfasamento_Y12_Modulo = sfasamento.Risultati.Y12.Modulo
            End If
            Return c
        End Function
#End Region

#Region "Muratura a cassa vuota"
        ''' <summary>
        ''' Cavity-wall factory for MCV codes. MCV01 to MCV04 read five values: interior plaster,
        ''' inner leaf, cavity, outer leaf and exterior plaster. MCV05 and MCV06 read four, because
        ''' their face-brick outer leaf has no plaster. The cavity record is the air cavity for
        ''' MCV01, MCV03, MCV05 and MCV06, an insulated cavity for MCV02 and polystyrene for MCV04.
        ''' </summary>
        Public Shared Function Crea_MCV(Codice As E_CODICE_STRUTTURA, nomedb As String, spessore As String) As Opaca
            On Error Resume Next
            Dim c As New Opaca(Nothing, "")
            c.Tipo = "Parete"
            c.ComuneSfasamento = "Milano"
            c.Anno_Struttura = 2000
            c.GUID = Guid.NewGuid.ToString
            c.Note = ""
            c.siGlaser = False
            c.siSfasa = False
            c.siTrasm = False
            c.DisperdeVerso = "Esterno"
            c.Disposizione = "Verticale"
            c.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
            c.CC = New Archivi.Glaser.CondizioniAlContorno
            Dim spe() As String = spessore.Split("-")
            Select Case Codice
                Case E_CODICE_STRUTTURA.MCV01
                    c.Nome = "Muratura a cassa vuota in laterizio forato -1-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni forati (R=0,2m2k/W)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Intercapedine d´aria_1", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni forati (R=0,2m2k/W)", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MCV02
                    c.Nome = "Muratura a cassa vuota in laterizio forato -2-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    ' MCV02 with '2-8-2-25-2' gives 20 mm of plaster, 80 mm of hollow brick, a 20
                    ' mm insulated cavity, 250 mm of semi-solid brick and 20 mm of plaster.
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni forati (R=0,2m2k/W)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Intercapedine con isolante", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni semipieni (R=0,625 m2K/W)", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MCV03
                    c.Nome = "Muratura in mattoni pieni con intercapedine o isolamento leggero -1-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni forati (R=0,2m2k/W)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Intercapedine d´aria_1", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni pieni", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MCV04
                    c.Nome = "Muratura in mattoni pieni con intercapedine o isolamento leggero -2-"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni forati (R=0,2m2k/W)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Intercapedine con polistirolo", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni pieni", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MCV05
                    c.Nome = "Muratura a cassa vuota in laterizio forato e mattoni faccia a vista forati"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    ' For the inner leaf, MCV05 uses the hollow-brick record whose name shows a
                    ' different R value, and MCV06 uses the 'Muro in laterizio' record.
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni forati (R=0,310m2k/W)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Intercapedine d´aria_1", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni faccia a vista forati", 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MCV06
                    c.Nome = "Muratura a cassa vuota in laterizio forato e mattoni faccia a vista pieni"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Muro in laterizio", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Intercapedine d´aria_1", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni faccia a vista pieni", 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
            End Select
            ' Same closing sequence as Crea_CIN, applied to the vertical wall.
            c.Nome += String.Format(String.Format(" s={0} cm", c.Spessore / 10))
            c.NomeDB = nomedb
            c.CalcolaU()
            Dim cod_Com As Integer = Comune.FromComuneToId(c.ComuneSfasamento, nomedb)
            Dim sfasamento As New Archivi.Sfasamento.Sfasamento_Calcolo(c, cod_Com, nomedb, c.Orientamento, True)
            If sfasamento.CondizioniAlContorno.DeltaTMax <> 0 Then
                sfasamento.Colore = Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_CHIARO
                sfasamento.CalcolaIrraggiamento = False
                sfasamento.Direzione = c.Orientamento
                sfasamento.Calcola(24)
                c.Sfasamento = sfasamento.Risultati.Sfasamento
                c.Attenuazione = sfasamento.Risultati.Attenuazione
                c.Sfasamento_C1 = sfasamento.Risultati.CapacitaTermica1
                c.Sfasamento_C2 = sfasamento.Risultati.CapacitaTermica2
                c.Sfasamento_Y11_Modulo = sfasamento.Risultati.Y11.Modulo
                c.Sfasamento_Y11_Sfasamento = sfasamento.Risultati.Y11.Sfasamento
                c.Sfasamento_Y22_Modulo = sfasamento.Risultati.Y22.Modulo
                c.Sfasamento_Y22_Sfasamento = sfasamento.Risultati.Y22.Sfasamento
                c.Sfasamento_Y12_Modulo = sfasamento.Risultati.Y12.Modulo
            End If
            Return c
        End Function
#End Region

#Region "Muratura composita"
        ''' <summary>
        ''' Composite-masonry factory for MCO codes. It is declared without an As clause, so it
        ''' returns Object and callers receive the Opaca typed as Object. MCO01, MCO03 and MCO05 are
        ''' three-value walls (plaster, core, plaster). MCO02 and MCO04 place inner and outer leaves
        ''' around a fill or an air gap.
        ''' </summary>
        Public Shared Function Crea_MCO(Codice As E_CODICE_STRUTTURA, nomedb As String, spessore As String)
            On Error Resume Next
            Dim c As New Opaca(Nothing, "")
            c.Tipo = "Parete"
            c.ComuneSfasamento = "Milano"
            c.Anno_Struttura = 2000
            c.GUID = Guid.NewGuid.ToString
            c.Note = ""
            c.siGlaser = False
            c.siSfasa = False
            c.siTrasm = False
            c.DisperdeVerso = "Esterno"
            c.Disposizione = "Verticale"
            c.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
            c.CC = New Archivi.Glaser.CondizioniAlContorno
            Dim spe() As String = spessore.Split("-")
            Select Case Codice
                Case E_CODICE_STRUTTURA.MCO01
                    c.Nome = "Muratura mattoni e sassi"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    ' MCO01 with '2-50-2' gives 20 mm of interior plaster, 500 mm of the
                    ' brick-and-stone record and 20 mm of exterior plaster.
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni e sassi (1500 kg/m3)", 10 * spe(1)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MCO02
                    c.Nome = "Muratura a sacco con riempimento debolmente legato"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni forati (R=0,2m2k/W)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Riempimento debolmente legato", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni pieni", 10 * spe(3)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(4)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MCO03
                    c.Nome = "Muratura in blocchi forati di calcestruzzo"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi in cls", 10 * spe(1)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MCO04
                    c.Nome = "Muratura a cassa vuota con blocchi in calcestruzzo"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni forati (R=0,2m2k/W)", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Intercapedine d´aria_1", 10 * spe(2)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi in cls", 10 * spe(3)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MCO05
                    c.Nome = "Muratura in blocchi pieni di calcestruzzo cellulare"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi pieni di cls cellulare", 10 * spe(1)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
            End Select
            ' Same closing sequence as Crea_CIN; the Opaca it builds is returned through the
            ' Object return type.
            c.Nome += String.Format(String.Format(" s={0} cm", c.Spessore / 10))
            c.NomeDB = nomedb
            c.CalcolaU()
            Dim cod_Com As Integer = Comune.FromComuneToId(c.ComuneSfasamento, nomedb)
            Dim sfasamento As New Archivi.Sfasamento.Sfasamento_Calcolo(c, cod_Com, nomedb, c.Orientamento, True)
            If sfasamento.CondizioniAlContorno.DeltaTMax <> 0 Then
                sfasamento.Colore = Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_CHIARO
                sfasamento.CalcolaIrraggiamento = False
                sfasamento.Direzione = c.Orientamento
                sfasamento.Calcola(24)
                c.Sfasamento = sfasamento.Risultati.Sfasamento
                c.Attenuazione = sfasamento.Risultati.Attenuazione
                c.Sfasamento_C1 = sfasamento.Risultati.CapacitaTermica1
                c.Sfasamento_C2 = sfasamento.Risultati.CapacitaTermica2
                c.Sfasamento_Y11_Modulo = sfasamento.Risultati.Y11.Modulo
                c.Sfasamento_Y11_Sfasamento = sfasamento.Risultati.Y11.Sfasamento
                c.Sfasamento_Y22_Modulo = sfasamento.Risultati.Y22.Modulo
                c.Sfasamento_Y22_Sfasamento = sfasamento.Risultati.Y22.Sfasamento
                c.Sfasamento_Y12_Modulo = sfasamento.Risultati.Y12.Modulo
            End If
            Return c
        End Function
#End Region

#Region "Muratura in pietra"
        ''' <summary>
        ''' Stone-wall factory for MPI codes. MPI01 to MPI03 are plaster, core and plaster walls
        ''' that differ only in the core record. MPI04 and MPI05 are unplastered stone, gap and
        ''' stone walls; the gap is an air-cavity record in MPI04 and an insulation record in MPI05.
        ''' </summary>
        Public Shared Function Crea_MPI(Codice As E_CODICE_STRUTTURA, nomedb As String, spessore As String) As Opaca
            On Error Resume Next
            Dim c As New Opaca(Nothing, "")
            c.Tipo = "Parete"
            c.ComuneSfasamento = "Milano"
            c.Anno_Struttura = 2000
            c.GUID = Guid.NewGuid.ToString
            c.Note = ""
            c.siGlaser = False
            c.siSfasa = False
            c.siTrasm = False
            c.DisperdeVerso = "Esterno"
            c.Disposizione = "Verticale"
            c.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
            c.CC = New Archivi.Glaser.CondizioniAlContorno
            Dim spe() As String = spessore.Split("-")
            Select Case Codice
                Case E_CODICE_STRUTTURA.MPI01
                    c.Nome = "Muratura in pietra listata con mattoni"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Mattoni e sassi (2000 kg/m3)", 10 * spe(1)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MPI02
                    c.Nome = "Parete in pietra"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi in pietra", 10 * spe(1)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MPI03
                    c.Nome = "Muratura in blocchi squadrati di tufo"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi in tufo", 10 * spe(1)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MPI04
                    c.Nome = "Muratura in pietra con intercapedine"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    ' Both stone leaves use the same record and read spe(0) and spe(2). MPI05 with
                    ' '25-4-25' gives layers of 250, 40 and 250 mm.
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi in pietra", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Intercapedine d´aria_1", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi in pietra", 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MPI05
                    c.Nome = "Muratura in pietra con intercapedine"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi in pietra", 10 * spe(0)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Modesto materiale isolante", 10 * spe(1)))
                    c.Materiali.Add(dammiMateriale(nomedb, "Blocchi in pietra", 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
            End Select
            ' Same closing sequence as Crea_CIN.
            c.Nome += String.Format(String.Format(" s={0} cm", c.Spessore / 10))
            c.NomeDB = nomedb
            c.CalcolaU()
            Dim cod_Com As Integer = Comune.FromComuneToId(c.ComuneSfasamento, nomedb)
            Dim sfasamento As New Archivi.Sfasamento.Sfasamento_Calcolo(c, cod_Com, nomedb, c.Orientamento, True)
            If sfasamento.CondizioniAlContorno.DeltaTMax <> 0 Then
                sfasamento.Colore = Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_CHIARO
                sfasamento.CalcolaIrraggiamento = False
                sfasamento.Direzione = c.Orientamento
                sfasamento.Calcola(24)
                c.Sfasamento = sfasamento.Risultati.Sfasamento
                c.Attenuazione = sfasamento.Risultati.Attenuazione
                c.Sfasamento_C1 = sfasamento.Risultati.CapacitaTermica1
                c.Sfasamento_C2 = sfasamento.Risultati.CapacitaTermica2
                c.Sfasamento_Y11_Modulo = sfasamento.Risultati.Y11.Modulo
                c.Sfasamento_Y11_Sfasamento = sfasamento.Risultati.Y11.Sfasamento
                c.Sfasamento_Y22_Modulo = sfasamento.Risultati.Y22.Modulo
                c.Sfasamento_Y22_Sfasamento = sfasamento.Risultati.Y22.Sfasamento
                c.Sfasamento_Y12_Modulo = sfasamento.Risultati.Y12.Modulo
            End If
            Return c
        End Function
#End Region

#Region "Muratura in laterizio"
        ''' <summary>
        ''' Solid-brick factory for MLP codes. Its brick layers come from the dedicated helpers
        ''' dammiMattoniPieni and dammiBlocchiLaterizio instead of dammiMateriale. MLP02 adds no
        ''' exterior plaster, so its thickness string has two values.
        ''' </summary>
        Public Shared Function Crea_MLP(Codice As E_CODICE_STRUTTURA, nomedb As String, spessore As String) As Opaca
            On Error Resume Next
            Dim c As New Opaca(Nothing, "")
            c.Tipo = "Parete"
            c.ComuneSfasamento = "Milano"
            c.Anno_Struttura = 2000
            c.GUID = Guid.NewGuid.ToString
            c.Note = ""
            c.siGlaser = False
            c.siSfasa = False
            c.siTrasm = False
            c.DisperdeVerso = "Esterno"
            c.Disposizione = "Verticale"
            c.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
            c.CC = New Archivi.Glaser.CondizioniAlContorno
            Dim spe() As String = spessore.Split("-")
            Select Case Codice
                Case E_CODICE_STRUTTURA.MLP01
                    c.Nome = "Muratura in mattoni pieni"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    ' MLP01 with '2-38-2' gives 20 mm of plaster, 380 mm of solid brick and 20 mm
                    ' of plaster.
                    c.Materiali.Add(dammiMattoniPieni(nomedb, 10 * spe(1)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MLP02
                    c.Nome = "Muratura in mattoni pieni faccia a vista"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    c.Materiali.Add(dammiMattoniPieni(nomedb, 10 * spe(1)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
                Case E_CODICE_STRUTTURA.MLP03
                    c.Nome = "Muratura in laterizio semipieno"
                    c.Materiali.Add(dammiAdduttanza(nomedb, True, False, True))
                    c.Materiali.Add(dammiIntonaco1400(nomedb, 10 * spe(0)))
                    ' Here the block record depends on the thickness in millimetres: '2-25-2'
                    ' passes 250 and gets the 25 cm block record, while '2-30-2' passes 300 and
                    ' gets the 30 cm one.
                    c.Materiali.Add(dammiBlocchiLaterizio(nomedb, 10 * spe(1)))
                    c.Materiali.Add(dammiIntonaco1800(nomedb, 10 * spe(2)))
                    c.Materiali.Add(dammiAdduttanza(nomedb, False, False, True))
            End Select
            ' Same closing sequence as Crea_CIN; this is the last factory.
            c.Nome += String.Format(String.Format(" s={0} cm", c.Spessore / 10))
            c.NomeDB = nomedb
            c.CalcolaU()
            Dim cod_Com As Integer = Comune.FromComuneToId(c.ComuneSfasamento, nomedb)
            Dim sfasamento As New Archivi.Sfasamento.Sfasamento_Calcolo(c, cod_Com, nomedb, c.Orientamento, True)
            If sfasamento.CondizioniAlContorno.DeltaTMax <> 0 Then
                sfasamento.Colore = Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_CHIARO
                sfasamento.CalcolaIrraggiamento = False
                sfasamento.Direzione = c.Orientamento
                sfasamento.Calcola(24)
                c.Sfasamento = sfasamento.Risultati.Sfasamento
                c.Attenuazione = sfasamento.Risultati.Attenuazione
                c.Sfasamento_C1 = sfasamento.Risultati.CapacitaTermica1
                c.Sfasamento_C2 = sfasamento.Risultati.CapacitaTermica2
                c.Sfasamento_Y11_Modulo = sfasamento.Risultati.Y11.Modulo
                c.Sfasamento_Y11_Sfasamento = sfasamento.Risultati.Y11.Sfasamento
                c.Sfasamento_Y22_Modulo = sfasamento.Risultati.Y22.Modulo
                c.Sfasamento_Y22_Sfasamento = sfasamento.Risultati.Y22.Sfasamento
                c.Sfasamento_Y12_Modulo = sfasamento.Risultati.Y12.Modulo
            End If
            Return c
        End Function
#End Region

#End Region

#Region "Dammi il materiale"
        ''' <summary>
        ''' Loads a surface resistance record by building its name from three flags. interna picks
        ''' 'interna' or 'esterna'; Orizzontale True picks vertical flow, ascending or descending
        ''' according to Ascendente, and False picks horizontal flow. Unlike the other helpers it
        ''' passes an empty third argument to RetrieveFromName and sets no thickness. The flags are
        ''' declared ByRef, but nothing here assigns them, so the caller's variables are left
        ''' unchanged.
        ''' </summary>
        Public Shared Function dammiAdduttanza(nomedb As String, ByRef interna As Boolean, ByRef Orizzontale As Boolean, ByRef Ascendente As Boolean) As Materiale
            On Error Resume Next
            Dim nome As String = ""
            ' IIf evaluates both options and returns Object; the result is converted to String on
            ' assignment.
            Dim Addu As String = IIf(interna, "interna", "esterna")
            If Orizzontale Then
                If Ascendente Then
                    nome = String.Format("Adduttanza {0} (flusso verticale ascendente)", Addu)
                Else
                    nome = String.Format("Adduttanza {0} (flusso verticale discendente)", Addu)
                End If
            Else
                ' For vertical elements both branches build the same name, so Ascendente has no
                ' effect when Orizzontale is False.
                If Ascendente Then
                    nome = String.Format("Adduttanza {0} (flusso orizzontale)", Addu)
                Else
                    nome = String.Format("Adduttanza {0} (flusso orizzontale)", Addu)
                End If
            End If
            Dim m As New Materiale
            ' With On Error Resume Next, a failed lookup still returns the Materiale created
            ' above, in whatever state RetrieveFromName left it, rather than Nothing.
            m.RetrieveFromName(nomedb, nome, "", Nothing)
            Return m
        End Function

        ''' <summary>
        ''' Generic lookup by material name with 'UNI TR 11552' as the third argument, then the
        ''' thickness is set to the caller's millimetre value. Every Crea_* layer that is not an
        ''' adduttanza, a plaster layer or an MLP brick layer is loaded through here.
        ''' </summary>
        Public Shared Function dammiMateriale(nomedb As String, Materiale As String, spessore As Double) As Materiale
            On Error Resume Next
            Dim m As New Materiale
            m.RetrieveFromName(nomedb, Materiale, "UNI TR 11552", Nothing)
            ' Assigned after the lookup, so any thickness loaded with the record is replaced by
            ' the one derived from the thickness string.
            m.Spessore = spessore
            Return m
        End Function
        ''' <summary>
        ''' Loads the 'Intonaco interno' record at the given thickness in millimetres.
        ''' </summary>
        Public Shared Function dammiIntonaco1400(nomedb As String, spessore As Double) As Materiale
            On Error Resume Next
            Dim m As New Materiale
            m.RetrieveFromName(nomedb, "Intonaco interno", "UNI TR 11552", Nothing)
            m.Spessore = spessore
            Return m
        End Function
        ''' <summary>
        ''' Counterpart that loads 'Intonaco esterno'. In the SOL branches that use it, it is the
        ''' last layer before the exterior adduttanza.
        ''' </summary>
        Public Shared Function dammiIntonaco1800(nomedb As String, spessore As Double) As Materiale
            On Error Resume Next
            Dim m As New Materiale
            m.RetrieveFromName(nomedb, "Intonaco esterno", "UNI TR 11552", Nothing)
            m.Spessore = spessore
            Return m
        End Function

        ''' <summary>
        ''' Loads 'Mattoni pieni' for MLP01 and MLP02. MCV03, MCV04 and MCO02 load the same record
        ''' name through dammiMateriale instead.
        ''' </summary>
        Public Shared Function dammiMattoniPieni(nomedb As String, spessore As Double) As Materiale
            On Error Resume Next
            Dim m As New Materiale
            m.RetrieveFromName(nomedb, "Mattoni pieni", "UNI TR 11552", Nothing)
            m.Spessore = spessore
            Return m
        End Function
        Public Shared Function dammiBlocchiLaterizio(nomedb As String, spessore As Double) As Materiale
            On Error Resume Next
            Dim m As New Materiale
            ' The threshold is in millimetres: up to 250 loads the 25 cm block record, and
            ' anything thicker loads the 30 cm one. So 280 gets the 30 cm record while the layer
            ' keeps its 280 mm thickness.
            If spessore <= 250 Then
                m.RetrieveFromName(nomedb, "Blocchi in laterizio (25 cm)", "UNI TR 11552", Nothing)
            Else
                m.RetrieveFromName(nomedb, "Blocchi in laterizio (30 cm)", "UNI TR 11552", Nothing)
            End If
            m.Spessore = spessore
            Return m
        End Function
#End Region

#Region "Dammi i valori dal database"
        ''' <summary>
        ''' Reads the stored U, km and Y for one code and thickness from table CTIR15. It returns
        ''' True only after all three values have been read from a matching row. With no match, or
        ''' with a closed or broken connection, it returns False and leaves the outputs untouched.
        ''' An error partway through the read can leave U updated while km and Y are not.
        ''' </summary>
        Public Shared Function GetValoriStruttura(codice As String, spessori As String, ByRef U As Double, ByRef km As Double, ByRef Y As Double, connection As SqlCeConnection) As Boolean
            Dim closeme As Boolean = False
            ' closeme records that this call obtained the connection itself and must close it.
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection
                closeme = True
            End If
            ' The check covers both a caller's connection and one just obtained. Nothing here
            ' opens it, so a connection that arrives closed makes the method return False without
            ' running a query.
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Return False
            End If
            Dim Esito As Boolean
            Using cmd As SqlCeCommand = connection.CreateCommand
                Try
                    ' Both values are matched as exact text through parameters, so the thickness
                    ' must be passed in the same form as it is stored in the spessore column. Only
                    ' the first matching row is read.
                    cmd.CommandText = "SELECT u,km,y,codice FROM CTIR15 WHERE codice=@codice AND spessore=@spessore"
                    ' If(x, "") replaces Nothing with an empty string, so AddWithValue always
                    ' receives a String.
                    cmd.Parameters.AddWithValue("@codice", If(codice, ""))
                    cmd.Parameters.AddWithValue("@spessore", If(spessori, ""))

                    Dim dr As SqlCeDataReader = cmd.ExecuteReader
                    If (dr.Read()) Then
                        ' GetDecimal expects decimal-typed columns; any other type throws, which
                        ' lands in the Catch and leaves the result False. The values are converted
                        ' to Double for the ByRef outputs.
                        U = Convert.ToDouble(dr.GetDecimal(0))
                        km = Convert.ToDouble(dr.GetDecimal(1))
                        Y = Convert.ToDouble(dr.GetDecimal(2))
                        Esito = True
                    End If
                Catch ex As Exception
                    ' The error is logged and swallowed; the caller only sees the False result.
                    LogWriter.Log.WriteException(ex)
                Finally
                    ' Closes only a connection obtained inside this call. Because it is in
                    ' Finally, it also runs after an exception, while a connection supplied by the
                    ' caller is left as it was.
                    If closeme Then connection.Close()
                End Try
            End Using
            ' Esito starts False and becomes True only after all three values have been read.
            Return Esito
        End Function
#End Region

    End Class

End Namespace
