' Holds a family of lookup functions, each giving a value for one case from a six-by-six table
' indexed by two inputs, u_y and u_x. Every function loads the same two axis arrays, 0.15 to 0.4
' in steps of 0.05, into the class members Ux and Uy. It then fills the six row members U_riga_1
' to U_riga_6 and hands all of them to CalcolaPSI, which produces the result. Because these
' members are assigned rather than declared in each method, every call overwrites the table left
' by the previous call. The Description attributes from System.ComponentModel carry the readable
' case label for each function.
Imports System.ComponentModel


Namespace Elementi
Partial Public Class PonteTermicoSvizzero


    <Description("Controterra, Seminterrato riscaldato")>
    Public Function _3_4_I7(ByVal u_y As Double, ByVal u_x As Double) As Double

        ' The axis arrays are rebuilt on every call and stay six entries long so they line up with
        ' the six entries in each row and the six rows.
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' Every entry in this table is positive, between 0.62 and 0.71.
        U_riga_1 = {+0.62, +0.64, +0.65, +0.66, +0.66, +0.65}
        U_riga_2 = {+0.65, +0.66, +0.66, +0.67, +0.67, +0.66}
        U_riga_3 = {+0.66, +0.68, +0.67, +0.68, +0.68, +0.68}
        U_riga_4 = {+0.68, +0.69, +0.69, +0.69, +0.69, +0.68}
        U_riga_5 = {+0.69, +0.7, +0.7, +0.7, +0.7, +0.69}
        U_riga_6 = {+0.7, +0.71, +0.71, +0.71, +0.71, +0.7}

        ' u_y is passed before u_x, and Uy before Ux. Swapping u_y and u_x would look up a
        ' different cell unless the two are equal, while swapping the identical Uy and Ux arrays
        ' would change nothing.
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Non scavato,senza riscaldamento a pavimento")>
    Public Function _3_4_I8(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' These rows come from creaRiga with two numbers each instead of six literals. The first
        ' number falls from 0.04 to -0.02 down the rows, and the second stays between -0.07 and
        ' -0.1.
        U_riga_1 = creaRiga(0.04, -0.07)
        U_riga_2 = creaRiga(0.03, -0.07)
        U_riga_3 = creaRiga(0.02, -0.08)
        U_riga_4 = creaRiga(0.01, -0.09)
        U_riga_5 = creaRiga(0.0, -0.09)
        U_riga_6 = creaRiga(-0.02, -0.1)

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Non scavato, con riscaldamento a pavimento")>
    Public Function _3_4_I9(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' This uses the same two-number form as _3_4_I8. The first values run from 0.16 to 0.12
        ' and the second from -0.01 to -0.04, each higher than the matching row of _3_4_I8.
        U_riga_1 = creaRiga(0.16, -0.01)
        U_riga_2 = creaRiga(0.16, -0.02)
        U_riga_3 = creaRiga(0.15, -0.02)
        U_riga_4 = creaRiga(0.14, -0.02)
        U_riga_5 = creaRiga(0.13, -0.03)
        U_riga_6 = creaRiga(0.12, -0.04)

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Seminterrato non riscaldato, muro interno in mattoni")>
    Public Function _3_4_Z1(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' Values fall along each row, from 0.17 to 0.00 in the first row, and later rows go below
        ' zero, reaching -0.05 at the end of the last row. Negative entries are therefore part of
        ' this table.
        U_riga_1 = {+0.17, +0.13, +0.09, +0.06, +0.03, +0.0}
        U_riga_2 = {+0.17, +0.13, +0.08, +0.06, +0.03, +0.0}
        U_riga_3 = {+0.15, +0.12, +0.08, +0.05, +0.02, -0.01}
        U_riga_4 = {+0.14, +0.1, +0.06, +0.04, +0.01, -0.02}
        U_riga_5 = {+0.12, +0.08, +0.05, +0.02, -0.01, -0.03}
        U_riga_6 = {+0.1, +0.06, +0.03, +0.01, -0.02, -0.05}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Seminterrato non riscaldato, muro interno in cemento armato")>
    Public Function _3_4_Z2(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' Entries stay between 0.28 and 0.44 and decrease along each row. Every cell is larger
        ' than the matching cell of _3_4_Z1, whose Description differs only in the wall material.
        U_riga_1 = {+0.43, +0.41, +0.39, +0.36, +0.33, +0.3}
        U_riga_2 = {+0.44, +0.42, +0.39, +0.37, +0.34, +0.31}
        U_riga_3 = {+0.43, +0.42, +0.4, +0.37, +0.34, +0.31}
        U_riga_4 = {+0.43, +0.4, +0.38, +0.36, +0.33, +0.3}
        U_riga_5 = {+0.42, +0.39, +0.38, +0.35, +0.32, +0.3}
        U_riga_6 = {+0.4, +0.37, +0.36, +0.34, +0.31, +0.28}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Controterra. Seminterrato non riscaldato, muro interno in mattoni")>
    Public Function _3_4_Z3(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' The values are close to _3_4_Z1, but each cell is equal or lower by a few hundredths.
        ' For example, the first cell is 0.15 here against 0.17 there.
        U_riga_1 = {+0.15, +0.11, +0.07, +0.05, +0.02, -0.01}
        U_riga_2 = {+0.14, +0.1, +0.07, +0.04, +0.02, +0.0}
        U_riga_3 = {+0.13, +0.09, +0.06, +0.03, +0.01, -0.01}
        U_riga_4 = {+0.11, +0.08, +0.05, +0.02, +0.0, -0.02}
        U_riga_5 = {+0.09, +0.06, +0.03, +0.01, -0.01, -0.03}
        U_riga_6 = {+0.07, +0.05, +0.02, +0.0, -0.03, -0.05}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Controterra. Seminterrato non riscaldato, muro interno in cemento armato")>
    Public Function _3_4_Z4(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' Each row has its minimum in the third column and rises on both sides. Row 1, for
        ' example, runs 0.34, 0.32, 0.32, 0.33, 0.34, 0.36, so this table is not monotonic along a
        ' row.
        U_riga_1 = {+0.34, +0.32, +0.32, +0.33, +0.34, +0.36}
        U_riga_2 = {+0.35, +0.33, +0.32, +0.33, +0.35, +0.37}
        U_riga_3 = {+0.35, +0.33, +0.32, +0.33, +0.34, +0.35}
        U_riga_4 = {+0.34, +0.32, +0.31, +0.32, +0.33, +0.34}
        U_riga_5 = {+0.32, +0.31, +0.29, +0.3, +0.31, +0.32}
        U_riga_6 = {+0.31, +0.29, +0.28, +0.29, +0.3, +0.31}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Seminterrato non riscaldato, muro interno in mattoni")>
    Public Function _3_4_Z5(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' Entries grow down every column, from 0.7 to 0.8 in the first column and from 0.75 to
        ' 0.83 in the last. The final three entries of each row are equal.
        U_riga_1 = {+0.7, +0.73, +0.74, +0.75, +0.75, +0.75}
        U_riga_2 = {+0.73, +0.76, +0.77, +0.78, +0.78, +0.78}
        U_riga_3 = {+0.76, +0.78, +0.79, +0.8, +0.8, +0.8}
        U_riga_4 = {+0.77, +0.8, +0.81, +0.81, +0.81, +0.81}
        U_riga_5 = {+0.78, +0.81, +0.82, +0.82, +0.82, +0.82}
        U_riga_6 = {+0.8, +0.82, +0.83, +0.83, +0.83, +0.83}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Seminterrato riscaldato, muro interno in cemento armato")>
    Public Function _3_4_Z6(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' This is the highest table in the file, reaching 0.98 in the last row. The last five
        ' entries of the first row are all 0.83.
        U_riga_1 = {+0.8, +0.83, +0.83, +0.83, +0.83, +0.83}
        U_riga_2 = {+0.86, +0.89, +0.88, +0.88, +0.88, +0.88}
        U_riga_3 = {+0.9, +0.92, +0.92, +0.92, +0.92, +0.92}
        U_riga_4 = {+0.92, +0.95, +0.95, +0.94, +0.94, +0.94}
        U_riga_5 = {+0.93, +0.96, +0.96, +0.95, +0.95, +0.95}
        U_riga_6 = {+0.95, +0.97, +0.98, +0.97, +0.96, +0.96}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("")>
    Public Function _3_4_Z7(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' Each row peaks in the second column and then declines, for example the last row runs
        ' 0.7, 0.71, 0.7, 0.68, 0.66, 0.64.
        U_riga_1 = {+0.58, +0.6, +0.59, +0.58, +0.56, +0.54}
        U_riga_2 = {+0.61, +0.63, +0.62, +0.61, +0.59, +0.57}
        U_riga_3 = {+0.65, +0.66, +0.65, +0.64, +0.62, +0.6}
        U_riga_4 = {+0.66, +0.68, +0.67, +0.65, +0.63, +0.61}
        U_riga_5 = {+0.68, +0.7, +0.69, +0.67, +0.65, +0.63}
        U_riga_6 = {+0.7, +0.71, +0.7, +0.68, +0.66, +0.64}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Controterra. Seminterrato riscaldato, senza isolamento sotto il bordo della soletta")>
    Public Function _3_4_Z8(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' Entries vary only between 0.63 and 0.68, so this table is nearly flat over the whole
        ' grid.
        U_riga_1 = {+0.63, +0.64, +0.65, +0.65, +0.65, +0.65}
        U_riga_2 = {+0.64, +0.65, +0.66, +0.66, +0.67, +0.66}
        U_riga_3 = {+0.65, +0.66, +0.66, +0.67, +0.67, +0.66}
        U_riga_4 = {+0.66, +0.67, +0.67, +0.68, +0.67, +0.67}
        U_riga_5 = {+0.66, +0.67, +0.67, +0.68, +0.68, +0.67}
        U_riga_6 = {+0.67, +0.67, +0.68, +0.68, +0.68, +0.67}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Controterra. Seminterrato riscaldato, isolamento sotto il bordo della soletta")>
    Public Function _3_4_Z9(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' According to its Description, this case differs from _3_4_Z8 only by insulation at the
        ' slab edge. Every entry here is lower, between 0.49 and 0.58, against a minimum of 0.63
        ' there.
        U_riga_1 = {+0.53, +0.52, +0.51, +0.5, +0.49, +0.49}
        U_riga_2 = {+0.54, +0.53, +0.52, +0.51, +0.51, +0.5}
        U_riga_3 = {+0.55, +0.54, +0.52, +0.52, +0.51, +0.5}
        U_riga_4 = {+0.57, +0.56, +0.54, +0.54, +0.52, +0.52}
        U_riga_5 = {+0.57, +0.56, +0.54, +0.54, +0.53, +0.52}
        U_riga_6 = {+0.58, +0.56, +0.55, +0.54, +0.53, +0.52}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Non scavata. Senza riscaldamento a pavimento")>
    Public Function _3_4_Z10(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' The second creaRiga argument changes sign partway down, from 0.02 in the first two rows
        ' to -0.04 in the last. The first argument falls from 0.12 to 0.04.
        U_riga_1 = creaRiga(0.12, 0.02)
        U_riga_2 = creaRiga(0.11, 0.02)
        U_riga_3 = creaRiga(0.1, 0.01)
        U_riga_4 = creaRiga(0.08, -0.01)
        U_riga_5 = creaRiga(0.06, -0.02)
        U_riga_6 = creaRiga(0.04, -0.04)

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

    <Description("Non scavata. Riscaldamento a pavimento")>
    Public Function _3_4_Z11(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' Both creaRiga arguments stay positive here, the first from 0.22 to 0.16 and the second
        ' from 0.07 to 0.02. Each is above the matching argument of _3_4_Z10.
        U_riga_1 = creaRiga(0.22, 0.07)
        U_riga_2 = creaRiga(0.22, 0.07)
        U_riga_3 = creaRiga(0.21, 0.06)
        U_riga_4 = creaRiga(0.2, 0.05)
        U_riga_5 = creaRiga(0.18, 0.03)
        U_riga_6 = creaRiga(0.16, 0.02)

        ' None of these functions checks u_y or u_x, so values outside 0.15 to 0.4 reach
        ' CalcolaPSI unchanged, and handling them is left to it.
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3,
                          U_riga_4, U_riga_5, U_riga_6)
    End Function

End Class
End Namespace
