' Builds, for each type of the 3_4 group of E_TIPO_PONTE_SUISSE, a reference configuration as text
' in the class field pCondStd and a list of alternative options, each paired with a signed number.
' This partial of PonteTermicoSvizzero holds a single function with one Select Case on the type.
' Each branch first appends "label: value" lines to pCondStd, then adds
' MaggiorazionePonteTermicoSvizzero entries whose first argument mostly reuses those labels with a
' different option text. Each call resets pCondStd, so a caller must read it after this call and
' before the next one.
Namespace Elementi

    Partial Public Class PonteTermicoSvizzero


        ''' <summary>
        ''' Returns a new list on every call, and as a side effect replaces pCondStd with the
        ''' reference text of the chosen type. An entry's first argument is the label, its second
        ''' the option text, its third the signed number for that option. For _3_4_A1 the result is
        ''' four text lines and six entries. The three A1 "isolamento" entries share one label and
        ''' differ only by thickness text and value.
        ''' </summary>
        Function _3_4_Maggiorazioni(ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)

            ' With this in place, a runtime error inside a branch resumes at the next statement,
            ' so the function still returns whatever entries were added before and after the
            ' failing one.
            On Error Resume Next

            ' Created before the Select so that types with empty branches, or values with no Case
            ' at all, still return an empty list rather than Nothing.
            Dim Maggiorazioni As New List(Of MaggiorazionePonteTermicoSvizzero)

            ' Reset before any branch runs so text from a previous call for another type never
            ' leaks into this one. Every branch only appends with &=, so without this reset the
            ' lines would pile up across calls.
            pCondStd = ""

            ' Each Case handles exactly one enum value. Values without a Case fall through with
            ' the empty list and empty pCondStd set above.
            Select Case ponte

                ' Each pCondStd line is "label: value" ended by vbCrLf, so the finished text
                ' always ends with a line break and splits cleanly on CRLF. Here the four lines
                ' describe the reference options: no wall-foot insulation, brick facade wall,
                ' rendered external insulation, insulation under the base.
                Case E_TIPO_PONTE_SUISSE._3_4_A1
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    pCondStd &= "tipo di facciata: con isolamento esterno intonacato" & vbCrLf
                    pCondStd &= "isolamento: isolamento sotto basamento" & vbCrLf

                    ' Entries are added in a fixed order that the returned list keeps. The "si"
                    ' option is set against the reference "no" of the first pCondStd line, with
                    ' value -0.05.
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 0.3))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("facciata ventilata", "si", -0.05))
                    ' Three entries share the label "isolamento" and differ only by thickness (20,
                    ' 50, 80 cm). Their values grow in size with thickness, -0.04, -0.05, -0.06,
                    ' so a caller looking them up by label alone gets the first match unless it
                    ' also checks the option text.
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 20 cm", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 50 cm", -0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 80 cm", -0.06))

                ' The reference text is identical to A1. Only the values differ, for example -0.04
                ' instead of -0.05 for wall-foot insulation.
                Case E_TIPO_PONTE_SUISSE._3_4_A2
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    pCondStd &= "tipo di facciata: con isolamento esterno intonacato" & vbCrLf
                    pCondStd &= "isolamento: isolamento sotto basamento" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.04))
                    ' Two "muro facciata" entries share a label and differ in option text, with
                    ' 0.22 and 0.32. Anyone matching on option text must use the exact strings
                    ' written here, spelling included.
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (con isolamento solaio seminterrato)", 0.22))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (senzo isolamento solaio seminterrato)", 0.32))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("facciata ventilata", "si", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 20 cm", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 50 cm", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 80 cm", -0.05))

                ' A3 adds basement wall thickness, under-slab insulation and floor heating to the
                ' reference text, with 25 cm as the reference thickness.
                Case E_TIPO_PONTE_SUISSE._3_4_A3
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "spessore muro seminterrato: 25 cm" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    pCondStd &= "isolamento sotto soletta: no" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.03))
                    ' Both thicknesses sit around the 25 cm reference: 20 cm gives -0.04 and 30 cm
                    ' gives +0.04. The sign follows the direction away from the reference.
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore muro seminterrato", "20 cm", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore muro seminterrato", "30 cm", 0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 0.16))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "si (2 x 50 cm)", -0.09))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.04))

                ' Same reference text and option texts as A3. Only the values change, for example
                ' 20 cm gives -0.06 here against -0.04 in A3.
                Case E_TIPO_PONTE_SUISSE._3_4_A4
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "spessore muro seminterrato: 25 cm" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    pCondStd &= "isolamento sotto soletta: no" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.02))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore muro seminterrato", "20 cm", -0.06))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore muro seminterrato", "30 cm", 0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 0.09))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "si (2 x 50 cm)", -0.07))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.04))

                ' Same structure as A4. Everything matches except the reinforced concrete facade
                ' wall (0.04) and under-slab insulation (-0.05).
                Case E_TIPO_PONTE_SUISSE._3_4_A5
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "spessore muro seminterrato: 25 cm" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    pCondStd &= "isolamento sotto soletta: no" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.02))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore muro seminterrato", "20 cm", -0.06))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore muro seminterrato", "30 cm", 0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "si (2 x 50 cm)", -0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.04))

                ' The reference text still lists "isolamento piede muro: no", but no wall-foot
                ' entry is added. The list has five entries, starting with the thickness options.
                Case E_TIPO_PONTE_SUISSE._3_4_A6
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "spessore muro seminterrato: 25 cm" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    pCondStd &= "isolamento sotto soletta: no" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore muro seminterrato", "20 cm", -0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore muro seminterrato", "30 cm", 0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 0.02))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "si (2 x 50 cm)", -0.02))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.04))

                ' The reference text starts with the under-base insulation line, so the line order
                ' in pCondStd differs from A1–A2 for the same label.
                Case E_TIPO_PONTE_SUISSE._3_4_A7
                    pCondStd &= "isolamento: isolamento sotto basamento" & vbCrLf
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    pCondStd &= "isolamento sotto soletta: no" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.02))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "si (2 x 50 cm)", -0.04))
                    ' The three thickness values here, -0.12, -0.25 and -0.32, are much larger
                    ' than in A1 (-0.04 to -0.06) for the same option texts.
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 20 cm", -0.12))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 50 cm", -0.25))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 80 cm", -0.32))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.04))

                ' The reference insulation is "fino a sotto livello terreno" rather than under the
                ' base. The under-base entries below are the alternatives against it.
                Case E_TIPO_PONTE_SUISSE._3_4_A8
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "tipo di facciata: con isolamento esterno intonacato" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    pCondStd &= "isolamento: fino a sotto livello terreno" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("facciata ventilata", "si", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 0.19))
                    ' Added with empty option text and value 0, so the label is in the list but
                    ' carries no effect. It has no matching pCondStd line in this branch.
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "", 0))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 20 cm", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 50 cm", -0.07))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 80 cm", -0.1))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "", 0))

                ' Same text and labels as A8, with different values: concrete facade 0.14,
                ' thicknesses -0.05, -0.12, -0.17.
                Case E_TIPO_PONTE_SUISSE._3_4_A9
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "tipo di facciata: con isolamento esterno intonacato" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    pCondStd &= "isolamento: fino a sotto livello terreno" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("facciata ventilata", "si", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 0.14))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "", 0))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 20 cm", -0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 50 cm", -0.12))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento", "isolamento sotto basamento 80 cm", -0.17))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "", 0))

                ' H1, H2 and H3 have empty bodies, so for these types the function returns an
                ' empty list and leaves pCondStd as an empty string.
                Case E_TIPO_PONTE_SUISSE._3_4_H1

                Case E_TIPO_PONTE_SUISSE._3_4_H2

                Case E_TIPO_PONTE_SUISSE._3_4_H3

                ' A single reference line and a single option: floor heating "si" against the
                ' reference "no", value 0.03.
                Case E_TIPO_PONTE_SUISSE._3_4_H4
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.03))

                ' The reference text names slab thickness, yet the only entry is for floor
                ' heating. pCondStd and the list need not share labels.
                Case E_TIPO_PONTE_SUISSE._3_4_H5
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.03))

                ' Options sit around the 20 cm reference: 18 cm gives -0.04, 22 cm gives +0.04, 24
                ' cm gives +0.06.
                Case E_TIPO_PONTE_SUISSE._3_4_H6
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.06))

                ' Identical to H6 in reference text, option texts and values.
                Case E_TIPO_PONTE_SUISSE._3_4_H7
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.06))

                ' The reference thickness is the range "18-22 cm", so only 24 cm, outside that
                ' range, gets an entry.
                Case E_TIPO_PONTE_SUISSE._3_4_H8
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    ' The reference line reads "isolamento sotto bordo soletta" while the entry
                    ' below uses "isolamento sotto soletta". Code matching pCondStd lines to
                    ' entries by label will not pair them.
                    pCondStd &= "spessore soletta: 18-22 cm" & vbCrLf
                    pCondStd &= "isolamento sotto bordo soletta: no" & vbCrLf

                    ' Two "isolamento sopra soletta" options (5x80 cm at -0.1 and 5x100 cm at
                    ' -0.14) share a label and are told apart only by option text.
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "2x50 cm", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sopra soletta", "5x80 cm", -0.1))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sopra soletta", "5x100 cm", -0.14))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.03))

                ' The reference line is about foundation insulation, while the single entry is
                ' under-slab insulation at -0.04.
                Case E_TIPO_PONTE_SUISSE._3_4_H9
                    pCondStd &= "isolamento fondazione: 5x50 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "5x100cm", -0.04))

                ' Identical to H9.
                Case E_TIPO_PONTE_SUISSE._3_4_H10
                    pCondStd &= "isolamento fondazione: 5x50 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "5x100cm", -0.04))

                ' I1 and I2 have empty bodies, giving an empty list and empty pCondStd.
                Case E_TIPO_PONTE_SUISSE._3_4_I1

                Case E_TIPO_PONTE_SUISSE._3_4_I2

                ' Three reference lines: 4 cm over-slab insulation, no floor heating, 20 cm slab.
                Case E_TIPO_PONTE_SUISSE._3_4_I3
                    pCondStd &= "isolamento sopra soletta: 4 cm" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    ' Here the option "no" departs from the 4 cm reference and carries a positive
                    ' value, 0.1.
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sopra soletta", "no", 0.1))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.05))

                ' No over-slab insulation line. Floor heating is worth 0.07 here against 0.04 in
                ' I3.
                Case E_TIPO_PONTE_SUISSE._3_4_I4
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.07))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.05))

                ' Identical to I3 in text and values.
                Case E_TIPO_PONTE_SUISSE._3_4_I5
                    pCondStd &= "isolamento sopra soletta: 4 cm" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sopra soletta", "no", 0.1))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.05))

                ' Like I4, except 18 cm gives -0.04 and 24 cm gives 0.04.
                Case E_TIPO_PONTE_SUISSE._3_4_I6
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.07))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.04))

                ' The reference text states no over-slab insulation, and the first entry is about
                ' under-slab insulation.
                Case E_TIPO_PONTE_SUISSE._3_4_I7
                    pCondStd &= "isolamento sopra soletta: no" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    ' The option text is "si 2x50 cm", with a space and no parentheses, unlike "si
                    ' (2 x 50 cm)" in the A branches, so exact string comparisons across types
                    ' will not match.
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto soletta", "si 2x50 cm", -0.13))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.05))

                ' I8, I9 and, further down, Z2 and Z4 have empty bodies and yield an empty list
                ' and empty pCondStd.
                Case E_TIPO_PONTE_SUISSE._3_4_I8

                Case E_TIPO_PONTE_SUISSE._3_4_I9

                ' A single reference line and a single option with value -0.05. Z3 repeats it
                ' exactly.
                Case E_TIPO_PONTE_SUISSE._3_4_Z1
                    pCondStd &= "isolamento piede muro: no" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.05))

                Case E_TIPO_PONTE_SUISSE._3_4_Z2

                Case E_TIPO_PONTE_SUISSE._3_4_Z3
                    pCondStd &= "isolamento piede muro: no" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.05))

                Case E_TIPO_PONTE_SUISSE._3_4_Z4

                ' Z5 combines wall-foot insulation, floor heating and slab thickness. The
                ' thickness values around 20 cm are -0.05, +0.05 and +0.08.
                Case E_TIPO_PONTE_SUISSE._3_4_Z5
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.08))

                ' Same as Z5 without the wall-foot line and entry.
                Case E_TIPO_PONTE_SUISSE._3_4_Z6
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.08))

                ' The reference text matches Z5, but the list stops at 22 cm, with no 24 cm entry,
                ' and floor heating is 0.04.
                Case E_TIPO_PONTE_SUISSE._3_4_Z7
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.05))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.05))

                ' Z8 adds an interior wall option "muro interno"/"cem armato" that has no line in
                ' pCondStd. The option text is abbreviated, unlike "cemento armato" in the facade
                ' entries.
                Case E_TIPO_PONTE_SUISSE._3_4_Z8
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.02))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cem armato", 0.07))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.08))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))

                ' Same as Z8 except floor heating is 0.09.
                Case E_TIPO_PONTE_SUISSE._3_4_Z9
                    pCondStd &= "isolamento piede muro: no" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "spessore soletta: 20 cm" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.02))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cem armato", 0.07))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.09))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))

                ' Only wall-foot insulation appears in the reference text. The reinforced concrete
                ' interior wall option, 0.22, is listed without a reference line.
                Case E_TIPO_PONTE_SUISSE._3_4_Z10
                    pCondStd &= "isolamento piede muro: no" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cem armato", 0.22))

                ' Same as Z10 with interior wall value 0.19.
                Case E_TIPO_PONTE_SUISSE._3_4_Z11
                    pCondStd &= "isolamento piede muro: no" & vbCrLf

                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.04))
                    Maggiorazioni.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cem armato", 0.19))


            End Select

            ' Also reached after any error skipped by On Error Resume Next, so callers may receive
            ' a partly filled list. pCondStd then holds whatever lines were appended before that
            ' point.
            Return Maggiorazioni

        End Function

    End Class


End Namespace
