' Declares the catalogue of Swiss thermal-bridge types as an enum nested in the partial class
' PonteTermicoSvizzero, alongside a small standalone class that holds one increase entry. Each
' enum member carries a System.ComponentModel Description attribute. That text starts with the
' catalogue code, such as "1.1-A1", followed by an Italian label, so code that reads the attribute
' can show a readable name for a stored number. Member values run consecutively from 1 to 192 in
' the order of the catalogue sections, and each code maps to exactly one number. No member has the
' value 0, so an uninitialised variable of this enum type (which defaults to 0) matches none of
' the listed types. MaggiorazionePonteTermicoSvizzero is unrelated to the enum in this code and is
' a plain data holder filled either property by property or through its three-argument
' constructor.
Imports System.ComponentModel
Imports System.Math


Namespace Elementi

    Partial Public Class PonteTermicoSvizzero

#Region " Tipologie ponti termici "

        ''' <summary>
        ''' Tipologia di ponte termico Svizzera
        ''' </summary>
        Public Enum E_TIPO_PONTE_SUISSE

            ' 1.1 GIUNZIONI TRA TETTO-PARETE-SOLAI

            <Description("1.1-A1 - Soletta continua")>
            _1_1_A1 = 1
            <Description("1.1-A2 - Soletta isolata con connettori")>
            _1_1_A2 = 2
            <Description("1.1-A3 - Bulloni di ancoraggio")>
            _1_1_A3 = 3

            <Description("1.1-I1 - Soletta continua")>
            _1_1_I1 = 4
            <Description("1.1-I2 - Soletta isolata con connettori")>
            _1_1_I2 = 5
            <Description("1.1-I3 - Bulloni di ancoraggio")>
            _1_1_I3 = 6

            <Description("1.1-Z1 - Soletta continua")>
            _1_1_Z1 = 7
            <Description("1.1-Z2 - Soletta isolata con connettori")>
            _1_1_Z2 = 8
            <Description("1.1-Z3 - Bulloni di ancoraggio")>
            _1_1_Z3 = 9

            ' 1.2 GIUNZIONI TRA TETTO-PARETE-SOLAI

            <Description("1.2-A1 - Gronda non isolata, facciata con isolamento esterno intonacato")>
            _1_2_A1 = 10
            <Description("1.2-A2 - Gronda non isolata, facciata ventilata")>
            _1_2_A2 = 11
            <Description("1.2-A3 - Gronda Isolata, facciata con isolamento esterno intonacato")>
            _1_2_A3 = 12
            <Description("1.2-A4 - Gronda isolata, facciata ventilata")>
            _1_2_A4 = 13

            <Description("1.2-A5 - Soletta isolata con connettori, facciata intonacata con isolamento esterno")>
            _1_2_A5 = 14
            <Description("1.2-A6 - Soletta isolata con connettori, facciata ventilata")>
            _1_2_A6 = 15
            <Description("1.2-A7 - Bulloni di ancoraggio, facciata con isolamento esterno intonacato")>
            _1_2_A7 = 16
            <Description("1.2-A8 - Bulloni di ancoraggio, facciata ventilata")>
            _1_2_A8 = 17

            <Description("1.2-H1 - Tetto ricoperto di ghiaia")>
            _1_2_H1 = 18
            <Description("1.2-H2 - Tetto con rivestimento metallico")>
            _1_2_H2 = 19

            <Description("1.2-I1 - Gronda non isolata, senza isolamento sotto il bordo della soletta, muro in cemento armato")>
            _1_2_I1 = 20
            <Description("1.2-I2 - Gronda non isolata, con isolamento sotto il bordo della soletta, muro in cemento armato")>
            _1_2_I2 = 21
            <Description("1.2-I3 - Gronda non isolata, senza isolamento sotto il bordo della soletta, muro in mattoni")>
            _1_2_I3 = 22
            <Description("1.2-I4 - Gronda non isolata, isolamento sotto il bordo della soletta, muro in mattoni")>
            _1_2_I4 = 23
            <Description("1.2-I5 - Gronda isolata, muro in cemento armato")>
            _1_2_I5 = 24
            <Description("1.2-I6 - Gronda isolata, muro in mattoni")>
            _1_2_I6 = 25

            <Description("1.2-I7 - Soletta isolata con connettori")>
            _1_2_I7 = 26
            <Description("1.2-I8 - Bulloni d'ancoraggio")>
            _1_2_I8 = 27

            <Description("1.2-Z1 - Gronda non isolata")>
            _1_2_Z1 = 28
            <Description("1.2-Z2 - Gronda isolata")>
            _1_2_Z2 = 29
            <Description("1.2-Z3 - Soletta isolata con connettori")>
            _1_2_Z3 = 30
            <Description("1.2-Z4 - Bulloni di ancoraggio")>
            _1_2_Z4 = 31

            ' 1.3 GIUNZIONI TRA TETTO-PARETE-SOLAI

            <Description("1.3-A1 - Parapetto non isolato in cemento armato, facciata con isolamento esterno intonacato")>
            _1_3_A1 = 32
            <Description("1.3-A2 - Parapetto non isolato in mattoni, facciata con isolamento esterno intonacato")>
            _1_3_A2 = 33
            <Description("1.3-A3 - Parapetto non isolato in cemento armato, facciata ventilata")>
            _1_3_A3 = 34
            <Description("1.3-A4 - Parapetto non isolato in mattoni, facciata ventilata")>
            _1_3_A4 = 35

            <Description("1.3-A5 - Parapetto isolato in cemento armato, facciata con isolamento esterno intonacato")>
            _1_3_A5 = 36
            <Description("1.3-A6 - Parapetto isolato in mattoni, facciata con isolamento esterno intonacato")>
            _1_3_A6 = 37
            <Description("1.3-A7 - Parapetto isolato in cemento armato, facciata ventilata")>
            _1_3_A7 = 38
            <Description("1.3-A8 - Parapetto isolato in mattoni, facciata ventilata")>
            _1_3_A8 = 39

            <Description("1.3-A9 - Collegamenti nella soletta, facciata con isolamento esterno intonacato")>
            _1_3_A9 = 40
            <Description("1.3-A10 - Collegamenti nella soletta, facciata ventilata")>
            _1_3_A10 = 41

            <Description("1.3-I1 - Senza isolamento sotto il bordo della soletta del tetto")>
            _1_3_I1 = 42
            <Description("1.3-I2 - Isolamento sotto il bordo della soletta del tetto")>
            _1_3_I2 = 43
            <Description("1.3-I3 - Bulloni di ancoraggio")>
            _1_3_I3 = 44

            <Description("1.3-Z1 - Senza isolamento sotto il bordo della soletta")>
            _1_3_Z1 = 45
            <Description("1.3-Z2 - Isolamento sotto il bordo della soletta")>
            _1_3_Z2 = 46

            ' 2.1 GIUNZIONE TETTO-PARETE VERSO LOCALI NON RISCALDATI

            <Description("2.1-H1 - Appoggio")>
            _2_1_H1 = 47

            <Description("2.1-I1 - Soletta continua sull'appoggio")>
            _2_1_I1 = 48
            <Description("2.1-I2 - Soletta isolata con connettori")>
            _2_1_I2 = 49

            ' 2.2 GIUNZIONE PAVIMENTO-PARETE VERSO LOCALI NON RISCALDATI

            <Description("2.2-U1 - Parete sopra connessione")>
            _2_2_U1 = 50
            <Description("2.2-U2 - Parete sotto soletta pavimento")>
            _2_2_U2 = 51

            ' 2.3

            <Description("2.3-I1 - Parete interna connessa a parete esterna")>
            _2_3_I1 = 52

            ' 3.1 GIUNZIONE TRA TETTO-PARETE E TRA PARETE-SOLETTA DI PIANO

            <Description("3.1-A1 - Senza grondaia")>
            _3_1_A1 = 53

            <Description("3.1-I1 - Senza isolamento sotto il bordo della soletta, parete in mattoni")>
            _3_1_I1 = 54
            <Description("3.1-I2 - Con isolamento sotto il bordo della soletta, parete in mattoni")>
            _3_1_I2 = 55
            <Description("3.1-I3 - Senza isolamento sotto il bordo della soletta, parete in cemento armato")>
            _3_1_I3 = 56
            <Description("3.1-I4 - Con isolamento sotto il bordo della soletta, parete in cemento armato")>
            _3_1_I4 = 57
            <Description("3.1-I5 - Isolamento continuo")>
            _3_1_I5 = 58

            <Description("3.1-Z1 - Senza isolamento davanti alla soletta")>
            _3_1_Z1 = 59
            <Description("3.1-Z2 - Con isolamento davanti alla soletta 4 cm")>
            _3_1_Z2 = 60
            <Description("3.1-Z3 - Con isolamento davanti alla soletta 6 cm")>
            _3_1_Z3 = 61
            <Description("3.1-Z4 - Isolamento continuo")>
            _3_1_Z4 = 62

            ' 3.2 GIUNZIONE TRA TETTO-PARETE E TRA PARETE-SOLETTA DI PIANO

            <Description("3.2-A1 - Isolamento sulle travi")>
            _3_2_A1 = 63
            <Description("3.2-A2 - Isolamento tra le travi")>
            _3_2_A2 = 64

            <Description("3.2-H1 - Isolamento sulle travi")>
            _3_2_H1 = 65
            <Description("3.2-H2 - Isolamento nelle travi")>
            _3_2_H2 = 66

            <Description("3.2-I1 - Isolamento sulle travi")>
            _3_2_I1 = 67
            <Description("3.2-I2 - Isolamento nelle travi")>
            _3_2_I2 = 68

            <Description("3.2-Z1 - Isolamento sulle travi")>
            _3_2_Z1 = 69
            <Description("3.2-Z2 - Isolamento nelle travi")>
            _3_2_Z2 = 70

            ' 3.3 GIUNZIONE TRA TETTO-PARETE E TRA PARETE-SOLETTA DI PIANO

            <Description("3.3-A1 - Isolamento sulle travi")>
            _3_3_A1 = 71
            <Description("3.3-A2 - Isolamento nelle travi")>
            _3_3_A2 = 72

            <Description("3.3-H1 - Isolamento sulle travi")>
            _3_3_H1 = 73
            <Description("3.3-H2 - Isolamento nelle travi")>
            _3_3_H2 = 74

            <Description("3.3-I1 - Isolamento sulle travi")>
            _3_3_I1 = 75
            <Description("3.3-I2 - Isolamento nelle travi")>
            _3_3_I2 = 76

            <Description("3.3-Z1 - Isolamento sulle travi")>
            _3_3_Z1 = 77
            <Description("3.3-Z2 - Isolamento nelle travi")>
            _3_3_Z2 = 78

            ' 3.4 GIUNZIONE TRA BASAMENTO E SOLETTA SU STRADE E SU TERRENO

            <Description("3.4-A1 - Piano seminterrato non riscaldato")>
            _3_4_A1 = 79
            <Description("3.4-A2 - Controterra, piano seminterrato non riscaldato")>
            _3_4_A2 = 80

            <Description("3.4-A3 - Piano seminterrato riscaldato, isolamento fino alla parte inferiore della soletta")>
            _3_4_A3 = 81
            <Description("3.4-A4 - Piano seminterrato riscaldato, isolamento fino alla parte inferiore della soletta di 20 cm")>
            _3_4_A4 = 82
            <Description("3.4-A5 - Piano seminterrato riscaldato, isolamento fino alla parte inferiore della soletta di 50 cm")>
            _3_4_A5 = 83
            <Description("3.4-A6 - Piano seminterrato riscaldato, isolamento fino alla parte inferiore della soletta di 80 cm")>
            _3_4_A6 = 84

            <Description("3.4-A7 - Controterra, interrato riscaldato")>
            _3_4_A7 = 85
            <Description("3.4-A8 - Non scavata, senza riscaldamento a pavimento")>
            _3_4_A8 = 86
            <Description("3.4-A9 - Non scavata, con riscaldamento a pavimento")>
            _3_4_A9 = 87

            <Description("3.4-H1 - Seminterrato non riscaldato, fondazione isolata")>
            _3_4_H1 = 88
            <Description("3.4-H2 - Seminterrato non riscaldato, fondazione non isolata")>
            _3_4_H2 = 89
            <Description("3.4-H3 - Controterra, seminterrato non riscaldato")>
            _3_4_H3 = 90
            <Description("3.4-H4 - Seminterrato riscaldato, isolamento sotto il bordo della soletta, isolamento della fondazione (5x50 cm)")>
            _3_4_H4 = 91
            <Description("3.4-H5 - Seminterrato riscaldato, isolamento sotto il bordo della soletta, isolamento della fondazione (5x100 cm)")>
            _3_4_H5 = 92
            <Description("3.4-H6 - Seminterrato riscaldato, senza isolamento sotto il bordo della soletta")>
            _3_4_H6 = 93
            <Description("3.4-H7 - Seminterrato riscaldato, isolamento sotto il bordo della soletta")>
            _3_4_H7 = 94
            <Description("3.4-H8 - Controterra, seminterrato riscaldato, isolamento fondazione")>
            _3_4_H8 = 95
            <Description("3.4-H9 - Non scavato, senza riscaldamento a pavimento, isolamento fondazione")>
            _3_4_H9 = 96
            <Description("3.4-H10 - Non scavato, con riscaldamento a pavimento, isolamento fondazione")>
            _3_4_H10 = 97

            <Description("3.4-I1 - Seminterrato non riscaldato")>
            _3_4_I1 = 98
            <Description("3.4-I2 - Controterra, Seminterrato non riscaldato")>
            _3_4_I2 = 99
            <Description("3.4-I3 - Seminterrato riscaldato, muro esterno in mattoni, senza isolamento sotto bordo soletta")>
            _3_4_I3 = 100
            <Description("3.4-I4 - Seminterrato riscaldato, muro esterno in cemento armato, senza isolamento sotto bordo soletta")>
            _3_4_I4 = 101
            <Description("3.4-I5 - Seminterrato riscaldato, muro esterno in mattoni, isolamento sotto bordo soletta")>
            _3_4_I5 = 102
            <Description("3.4-I6 - Seminterrato riscaldato, muro esterno in cemento armato, isolamento sotto bordo soletta")>
            _3_4_I6 = 103
            <Description("3.4-I7 - Controterra, Seminterrato riscaldato")>
            _3_4_I7 = 104
            <Description("3.4-I8 - Non scavato,senza riscaldamento a pavimento")>
            _3_4_I8 = 105
            <Description("3.4-I9 - Non scavato, con riscaldamento a pavimento")>
            _3_4_I9 = 106

            <Description("3.4-Z1 - Seminterrato non riscaldato, muro interno in mattoni")>
            _3_4_Z1 = 107
            <Description("3.4-Z2 - Seminterrato non riscaldato, muro interno in cemento armato")>
            _3_4_Z2 = 108
            <Description("3.4-Z3 - Controterra. Seminterrato non riscaldato, muro interno in mattoni")>
            _3_4_Z3 = 109
            <Description("3.4-Z4 - Controterra. Seminterrato non riscaldato, muro interno in cemento armato")>
            _3_4_Z4 = 110
            <Description("3.4-Z5 - Seminterrato non riscaldato, muro interno in mattoni")>
            _3_4_Z5 = 111
            <Description("3.4-Z6 - Seminterrato riscaldato, muro interno in cemento armato")>
            _3_4_Z6 = 112
            <Description("3.4-Z7 - Seminterrato riscaldato, isolamento sotto il bordo della soletta")>
            _3_4_Z7 = 113
            <Description("3.4-Z8 - Controterra. Seminterrato riscaldato, senza isolamento sotto il bordo della soletta")>
            _3_4_Z8 = 114
            <Description("3.4-Z9 - Controterra. Seminterrato riscaldato, isolamento sotto il bordo della soletta")>
            _3_4_Z9 = 115
            <Description("3.4-Z10 - Non scavata. Senza riscaldamento a pavimento")>
            _3_4_Z10 = 116
            <Description("3.4-Z11 - Non scavata. Riscaldamento a pavimento")>
            _3_4_Z11 = 117

            ' 3.5 GIUNZIONE TRA BALCONE E FACCIATA

            <Description("3.5-Z1 - sbalzo")>
            _3_5_Z1 = 118
            <Description("3.5-Z2 - isolamento sotto massetto 2 cm")>
            _3_5_Z2 = 119
            <Description("3.5-Z3 - isolamento sotto massetto 4 cm")>
            _3_5_Z3 = 120
            <Description("3.5-Z4 - isolamento sotto massetto 6 cm")>
            _3_5_Z4 = 121
            <Description("3.5-Z5 - isolamento sotto massetto 8 cm")>
            _3_5_Z5 = 122

            ' 4.1 GIUNZIONE DI SERRAMENTO E FACCIATA

            <Description("4.1-A1 - Serramento a filo interno, altezza nicchia 23 cm")>
            _4_1_A1 = 123
            <Description("4.1-A2 - Serramento a filo interno, altezza nicchia 35 cm")>
            _4_1_A2 = 124
            <Description("4.1-A3 - Serramento a filo mediano, altezza nicchia 23 cm")>
            _4_1_A3 = 125
            <Description("4.1-A4 - Serramento a filo mediano, altezza nicchia 35 cm")>
            _4_1_A4 = 126
            <Description("4.1-A5 - Serramento a filo esterno, altezza nicchia 23 cm")>
            _4_1_A5 = 127
            <Description("4.1-A6 - Serramento a filo esterno, altezza nicchia 35 cm")>
            _4_1_A6 = 128

            <Description("4.1-H1 - Serramento installato all'interno, altezza nicchia 23 cm")>
            _4_1_H1 = 129
            <Description("4.1-H2 - Serramento installato all'interno, altezza nicchia 35 cm")>
            _4_1_H2 = 130
            <Description("4.1-H3 - Serramento a filo interno, altezza nicchia 23 cm")>
            _4_1_H3 = 131
            <Description("4.1-H4 - Serramento a filo interno, altezza nicchia 35 cm")>
            _4_1_H4 = 132

            <Description("4.1-I1 - Serramento installato all'interno, altezza nicchia 23 cm")>
            _4_1_I1 = 133
            <Description("4.1-I2 - Serramento installato all'interno, altezza nicchia 35 cm")>
            _4_1_I2 = 134
            <Description("4.1-I3 - Serramento installato all'interno, altezza nicchia 23 cm")>
            _4_1_I3 = 135
            <Description("4.1-I4 - Serramento installato all'interno, altezza nicchia 35 cm")>
            _4_1_I4 = 136

            <Description("4.1-Z1 - Altezza nicchia 23 cm")>
            _4_1_Z1 = 137
            <Description("4.1-Z2 - Altezza nicchia 35 cm")>
            _4_1_Z2 = 138

            ' 4.2 SERRAMENTO A FILO FACCIATA 

            <Description("4.2-A1 - Cassonetto. Serramento a filo interno, altezza nicchia 25 cm")>
            _4_2_A1 = 139
            <Description("4.2-A2 - Cassonetto. Serramento a filo mediano, altezza nicchia 25 cm")>
            _4_2_A2 = 140

            ' 5.1 GIUNZIONE DI GONNA FINESTRA E FACCIATA

            <Description("5.1-A1 - Telaio nel muro in posizione interna")>
            _5_1_A1 = 141
            <Description("5.1-A2 - Telaio nel muro in posizione mediana")>
            _5_1_A2 = 142
            <Description("5.1-A3 - Telaio nel muro in posizione esterna")>
            _5_1_A3 = 143

            <Description("5.1-H1 - Montaggio a vista sul lato interno")>
            _5_1_H1 = 144
            <Description("5.1-H2 - Telaio nel muro in posizione interna")>
            _5_1_H2 = 145
            <Description("5.1-H3 - Telaio nel muro in posizione mediana")>
            _5_1_H3 = 146
            <Description("5.1-H4 - Telaio nel muro in posizione esterna")>
            _5_1_H4 = 147

            <Description("5.1-I1 - Montaggio a vista sul lato interno")>
            _5_1_I1 = 148
            <Description("5.1-I2 - Telaio nel muro in posizione interna")>
            _5_1_I2 = 149
            <Description("5.1-I3 - Telaio nel muro in posizione mediana")>
            _5_1_I3 = 150
            <Description("5.1-I4 - Telaio nel muro in posizione esterna")>
            _5_1_I4 = 151

            <Description("5.1-Z1 - Mattone dietro apertura")>
            _5_1_Z1 = 152

            ' 5.2 GIUNZIONE TRA DAVANZALE E FACCIATA

            <Description("5.2-A1 - Telaio nel muro in posizione interna, davanzale metallico")>
            _5_2_A1 = 153
            <Description("5.2-A2 - Telaio nel muro in posizione interna, davanzale Filenit")>
            _5_2_A2 = 154
            <Description("5.2-A3 - Telaio nel muro in posizione interna, davanzale pietra artificiale")>
            _5_2_A3 = 155
            <Description("5.2-A4 - Telaio nel muro in posizione mediana, davanzale metallico")>
            _5_2_A4 = 156
            <Description("5.2-A5 - Telaio nel muro in posizione mediana, davanzale Filenit")>
            _5_2_A5 = 157
            <Description("5.2-A6 - Telaio nel muro in posizione mediana, davanzale pietra artificiale")>
            _5_2_A6 = 158
            <Description("5.2-A7 - Telaio nel muro in posizione esterna, davanzale metallico")>
            _5_2_A7 = 159
            <Description("5.2-A8 - Telaio nel muro in posizione esterna, davanzale pietra artificiale")>
            _5_2_A8 = 160

            <Description("5.2-H1 - Installato lato interno")>
            _5_2_H1 = 161
            <Description("5.2-H2 - Telaio nel muro in posizione interna")>
            _5_2_H2 = 162
            <Description("5.2-H3 - Telaio nel muro in posizione mediana")>
            _5_2_H3 = 163
            <Description("5.2-H4 - Telaio nel muro in posizione esterna")>
            _5_2_H4 = 164

            <Description("5.2-I1 - Installato lato interno, davanzale metallico")>
            _5_2_I1 = 165
            <Description("5.2-I2 - Installato lato interno, davanzale Filenit")>
            _5_2_I2 = 166
            <Description("5.2-I3 - Installato lato interno, davanzale pietra artificiale")>
            _5_2_I3 = 167
            <Description("5.2-I4 - Telaio nel muro in posizione interna, davanzale metallico")>
            _5_2_I4 = 168
            <Description("5.2-I5 - Telaio nel muro in posizione interna, davanzale Filenit")>
            _5_2_I5 = 169
            <Description("5.2-I6 - Telaio nel muro in posizione interna, davanzale pietra artificiale")>
            _5_2_I6 = 170
            <Description("5.2-I7 - Telaio nel muro in posizione mediana, davanzale metallico")>
            _5_2_I7 = 171
            <Description("5.2-I8 - Telaio nel muro in posizione mediana, davanzale metallico")>
            _5_2_I8 = 172
            <Description("5.2-I9 - Telaio nel muro in posizione esterna")>
            _5_2_I9 = 173

            <Description("5.2-Z1 - Davanzale metallico")>
            _5_2_Z1 = 174
            <Description("5.2-Z2 - Davanzale Filenit")>
            _5_2_Z2 = 175
            <Description("5.2-Z3 - Davanzale pietra artificiale")>
            _5_2_Z3 = 176

            ' 5.3 GIUNZIONE TRA SCURI E FACCIATA

            <Description("5.3-A1 - Telaio nel muro in posizione interna")>
            _5_3_A1 = 177
            <Description("5.3-A2 - Telaio nel muro in posizione mediana")>
            _5_3_A2 = 178
            <Description("5.3-A3 - Telaio nel muro in posizione esterna")>
            _5_3_A3 = 179

            <Description("5.3-H1 - Installato lato interno")>
            _5_3_H1 = 180
            <Description("5.3-H2 - Telaio nel muro in posizione interna")>
            _5_3_H2 = 181
            <Description("5.3-H3 - Telaio nel muro in posizione mediana")>
            _5_3_H3 = 182
            <Description("5.3-H4 - Telaio nel muro in posizione esterna")>
            _5_3_H4 = 183

            <Description("5.3-I1 - Installato lato interno")>
            _5_3_I1 = 184
            <Description("5.3-I2 - Telaio nel muro in posizione interna")>
            _5_3_I2 = 185
            <Description("5.3-I3 - Telaio nel muro in posizione mediana")>
            _5_3_I3 = 186
            <Description("5.3-I4 - Telaio nel muro in posizione mediana")>
            _5_3_I4 = 187

            <Description("5.3-Z1 - Mattone dietro apertura")>
            _5_3_Z1 = 188

            ' 6.1 PONTI TERMICI LOCALIZZATI 

            <Description("6.1-U1 - Testa del pilastro,acciaio")>
            _6_1_U1 = 189
            <Description("6.1-U2 - Testa del pilastro,cemento armato")>
            _6_1_U2 = 190
            <Description("6.1-U3 - Piede del pilastro, acciaio")>
            _6_1_U3 = 191
            <Description("6.1-U4 - Piede del pilastro, cemento armato")>
            _6_1_U4 = 192

        End Enum

#End Region


    End Class

    ''' <summary>
    ''' Holds one increase entry as four independent auto-properties with no validation or
    ''' cross-checks between them. Spessore is a String rather than a number, so the reference
    ''' thickness is kept as free text and any arithmetic on it needs parsing elsewhere. Neither
    ''' constructor touches Attivo, so every instance starts with Attivo = False. The parameterless
    ''' constructor leaves Descrizione and Spessore as Nothing and Maggiorazione as 0.0, so callers
    ''' using it must set the properties afterwards if those defaults are not wanted.
    ''' </summary>
    Public Class MaggiorazionePonteTermicoSvizzero

#Region " Proprieta' "

        ''' <summary>
        ''' Descrizione della maggiorazione
        ''' </summary>
        Public Property Descrizione As String

        ''' <summary>
        ''' Spessore di riferimento
        ''' </summary>
        Public Property Spessore As String

        ''' <summary>
        ''' Valore della maggiorazione
        ''' </summary>
        Public Property Maggiorazione As Double

        ''' <summary>
        ''' Indica se la maggiorazione e' attiva
        ''' </summary>
        Public Property Attivo As Boolean

#End Region

#Region " Costruttori pubblici "

        ''' <summary>
        ''' Costruttore pubblico
        ''' </summary>
        Public Sub New()

        End Sub 'New

        ''' <summary>
        ''' Costruttore pubblico
        ''' </summary>
        ''' <param name="_descrizione"></param>
        ''' <param name="_spessore"></param>
        ''' <param name="_valore"></param>
        Public Sub New(_descrizione As String, _spessore As String, _valore As Double)
            ' The argument is assigned through the auto-property exactly as given, with no
            ' trimming or null check, so passing Nothing leaves Descrizione as Nothing.
            Descrizione = _descrizione
            ' The thickness stays the caller's text verbatim. For example, "20 cm" is stored as
            ' that exact string and is not converted to 20 or to any unit.
            Spessore = _spessore
            ' The numeric increase is copied unchanged, so a negative or zero value is accepted as
            ' is. Attivo is not among the parameters, so an entry built here stays inactive until
            ' the caller sets Attivo to True.
            Maggiorazione = _valore
        End Sub

#End Region

    End Class

End Namespace
