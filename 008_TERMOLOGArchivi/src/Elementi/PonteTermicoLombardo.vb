' Catalogues thermal-bridge kinds and groups them into nine categories. For each family code from
' PIL_001 to DIS_003 it supplies a dotted code, a literal Italian name, a resource-built
' description, linear formulas that fill psie and psii from the caller's inputs, and range checks
' on those inputs. Everything is Shared, and the only state is four prefix strings read from
' resources when the class is first initialised. Formula and validator methods come in pairs per
' family (GetValore_SER with Valida_SER, and so on), and each validator bounds the inputs its
' partner's formulas use, so both should receive the same values. The formula methods report
' through ByRef arguments, and their own return value stays 0.
Imports System.ComponentModel
Imports RensaTra

Namespace Elementi
Public Class PonteTermicoLombardo
    ''' <summary>
    ''' Nine categories with fixed values 0 to 8, each carrying its Italian label in a Description
    ''' attribute. GetCategorie returns them in this numeric order, and GetCategoriaFromTipo maps
    ''' every E_TIPO_PONTE value onto one of them. A new category therefore needs an entry in
    ''' GetCategorie, a branch in GetTipiFromCategorie and a range in GetCategoriaFromTipo, or it
    ''' will never be offered or reached.
    ''' </summary>
    Public Enum E_CATEGORIA
        <Description("Parete con pilastro")>
        Parete_con_pilastro = 0
        <Description("Angolo sporgente con e senza pilastro")>
        Angolo_sporgente = 1
        <Description("Angolo rientrante con e senza pilastro")>
        Angolo_rientrante = 2
        <Description("Parete verticale con solaio")>
        Parete_solaio = 3
        <Description("Parete esterna con parete interna")>
        Parete_esterna_con_parete_interna = 4
        <Description("Parete verticale con balcone")>
        Balcone = 5
        <Description("Parete con copertura piana")>
        Parete_con_copertura_piana = 6
        <Description("Parete con serramento")>
        Parete_con_serramento = 7
        ''' <summary>
        ''' Besides naming compluvi and displuvi, this value is the Case Else result of
        ''' GetCategoriaFromTipo. Any kind that no range there covers lands here, and that includes
        ''' more than the COM and DIS codes.
        ''' </summary>
        <Description("Compluvi e displuvi")>
        Compluvi_e_displuvi = 8
    End Enum

    ''' <summary>
    ''' Members up to DIS_003 take implicit values counted from 0 in declaration order: PIL_001 = 0,
    ''' ASP_008 = 8, ARI_008 = 12, ASP_001 = 16, ARI_001 = 23, COP_001 = 30, SOL_001 = 48, PIN_001 =
    ''' 55, BAL_001 = 59, SER_001 = 66, COM_001 = 84 and DIS_003 = 89. GetCategoriaFromTipo tests
    ''' them with Select Case ... To ranges, so each family must stay contiguous. Inserting or
    ''' reordering a member here shifts every later value, and any integer already recorded for a
    ''' member would then name a different kind.
    ''' </summary>
    Public Enum E_TIPO_PONTE
        PIL_001
        PIL_002
        PIL_003
        PIL_004
        PIL_005
        PIL_006
        PIL_007
        PIL_008
        ''' <summary>
        ''' ASP_008 to ASP_011 and ARI_008 to ARI_011 come before ASP_001 in declaration order, so
        ''' ASP_008 (8) is numerically lower than ASP_001 (16). That is why GetCategoriaFromTipo
        ''' needs two separate ranges per corner family, while GetTipiFromCategorie lists them by
        ''' the number in the code instead.
        ''' </summary>
        ASP_008
        ASP_009
        ASP_010
        ASP_011
        ARI_008
        ARI_009
        ARI_010
        ARI_011
        ''' <summary>
        ''' ASP_001 to ASP_007 are the values 16 to 22, and ARI_001 to ARI_007 follow as 23 to 29.
        ''' GetValore_ASP2, Valida_ASP2, GetValore_ARI2 and Valida_ARI2 handle this block, while the
        ''' methods without the 2 handle the 008 to 011 codes.
        ''' </summary>
        ASP_001
        ASP_002
        ASP_003
        ASP_004
        ASP_005
        ASP_006
        ASP_007
        ARI_001
        ARI_002
        ARI_003
        ARI_004
        ARI_005
        ARI_006
        ARI_007
        ''' <summary>
        ''' COP_001 to COP_018 occupy 30 to 47, so they sit before the SOL block, yet GetCategorie
        ''' lists Parete_solaio before Parete_con_copertura_piana. Category order and enum order are
        ''' independent of each other.
        ''' </summary>
        COP_001
        COP_002
        COP_003
        COP_004
        COP_005
        COP_006
        COP_007
        COP_008
        COP_009
        COP_010
        COP_011
        COP_012
        COP_013
        COP_014
        COP_015
        COP_016
        COP_017
        COP_018
        ''' <summary>
        ''' SOL_001 to SOL_007 (48 to 54), PIN_001 to PIN_004 (55 to 58) and BAL_001 to BAL_007 (59
        ''' to 65) follow one another without gaps. Each block matches exactly one To range in
        ''' GetCategoriaFromTipo.
        ''' </summary>
        SOL_001
        SOL_002
        SOL_003
        SOL_004
        SOL_005
        SOL_006
        SOL_007
        PIN_001
        PIN_002
        PIN_003
        PIN_004
        BAL_001
        BAL_002
        BAL_003
        BAL_004
        BAL_005
        BAL_006
        BAL_007
        ''' <summary>
        ''' SER_001 to SER_018 are 66 to 83. In GetNome, the first six are windows in mezzeria,
        ''' SER_007 to SER_012 are a filo esterno and SER_013 to SER_018 are a filo interno. Each
        ''' group of six walks through a similar sequence of wall insulation cases.
        ''' </summary>
        SER_001
        SER_002
        SER_003
        SER_004
        SER_005
        SER_006
        SER_007
        SER_008
        SER_009
        SER_010
        SER_011
        SER_012
        SER_013
        SER_014
        SER_015
        SER_016
        SER_017
        SER_018
        ''' <summary>
        ''' COM_001 to COM_003 (84 to 86) and DIS_001 to DIS_003 (87 to 89) have no To range in
        ''' GetCategoriaFromTipo. They reach Compluvi_e_displuvi only through its Case Else.
        ''' </summary>
        COM_001
        COM_002
        COM_003
        DIS_001
        DIS_002
        DIS_003
        ' named by 021's abaco panel (ctrAbacoPonti_Lombardia): its pieces' cases name these kinds, which none of
        ' the codes above is; they come after DIS_003 so the family ranges above stay as they are
        CAR8 = 90
        ''' <summary>
        ''' From here on, every member carries an explicit value that rises by one per line, from 90
        ''' to 425, with no gaps or repeats. GetDescrizione, GetNome and GetCodice have no case for
        ''' them and return String.Empty. No GetValore_ method writes psie or psii for them, no
        ''' Valida_ method limits them, and GetCategoriaFromTipo sends them to Compluvi_e_displuvi.
        ''' </summary>
        CAR10 = 91
        CAR11 = 92
        CAR12 = 93
        PIL9_INT = 94
        PIL9_INT_SPORG = 95
        PIL9_MED = 96
        PIL9_MED_SPORG = 97
        DIS22 = 98
        DIS23 = 99
        DIS24 = 100
        DIS25 = 101
        DIS26 = 102
        DIS27 = 103
        DIS28 = 104
        DIS29 = 105
        PIL1_INT = 106
        PIL1_INT_SPORG = 107
        PIL1_MED = 108
        PIL1_MED_SPORG = 109
        PIL5_MED = 110
        PIL5_MED_SPORG = 111
        PIL6_INT_SPORG = 112
        PIL3_INT = 113
        PIL3_INT_SPORG = 114
        PIL3_MED = 115
        PIL3_MED_SPORG = 116
        PIL4_INT = 117
        PIL4_INT_SPORG = 118
        PIL4_MED = 119
        PIL2_INT = 120
        PIL2_MED = 121
        PIL2_INT_SPORG = 122
        CAR20 = 123
        CAR97 = 124
        CAR98 = 125
        CAR99 = 126
        CAR92 = 127
        CAR47 = 128
        CAR54 = 129
        CAR55 = 130
        CAR56 = 131
        CAR48 = 132
        CAR49 = 133
        CAR50 = 134
        CAR51 = 135
        CAR52 = 136
        CAR53 = 137
        CAR12_BIS = 138
        CAR12_BIS_ = 139
        CAR12_QUATER_ = 140
        CAR12_QUATER_SPORG = 141
        CAR11_BIS = 142
        CAR11_BIS_ = 143
        CAR11_QUATER_ = 144
        PIN6 = 145
        PIN7 = 146
        PIN8 = 147
        PIN9 = 148
        BAL9_INT = 149
        BAL9_INT_SPORG = 150
        BAL9_MED = 151
        BAL9_MED_SPORG = 152
        BAL10_INT = 153
        BAL10_INT_SPORG = 154
        BAL10_MED = 155
        COM11 = 156
        COM12 = 157
        COM13 = 158
        COM7 = 159
        COM8 = 160
        COM9 = 161
        SERR1_ = 162
        SERR1_INT = 163
        SERR2_INT = 164
        SERR1_INT_ = 165
        SERR1_INT_SPORG = 166
        SERR2_MED = 167
        SERR2_MED_ = 168
        SERR2_MED_SPORG = 169
        SERR2_INT_ = 170
        SERR2_INT_SPORG = 171
        SERR3_INT_SPORG = 172
        SERR3_MED = 173
        SERR3_MED_SPORG = 174
        SERR4_INT = 175
        SERR4_INT_SPORG = 176
        SERR4_MED = 177
        SERR4_MED_SPORG = 178
        SERR3_INT = 179
        CAR9 = 180
        CAR95 = 181
        CAR121 = 182
        CAR13 = 183
        CAR14 = 184
        CAR152 = 185
        CAR153 = 186
        CAR96 = 187
        CAR81 = 188
        CAR82 = 189
        CAR83 = 190
        SE_LPL_1_ARI_PoT_3 = 191
        SE_LPL_1_ARI_IsT_3 = 192
        SE_LPL_1_ARI_IsT_4 = 193
        SE_LPL_1_ARI_IsT_5 = 194
        SE_LPL_1_ARI_IsT_A1 = 195
        SE_LPL_1_ARI_IsT_A2 = 196
        SE_LPL_1_ARI_IsT_B1 = 197
        SE_LPL_1_ARI_PoT_1P = 198
        SE_LPL_1_ARI_PoT_2P = 199
        SE_LPL_1_ARI_PoT_3P = 200
        SE_COP_PoT_3 = 201
        SE_COP_PoT_5 = 202
        SE_COP_PoT_7 = 203
        SE_COP_PoT_2 = 204
        SE_COP_IsT_3 = 205
        SE_COP_IsT_4 = 206
        SE_COP_I1T_4 = 207
        SE_COP_I2T_4 = 208
        SE_COP_IsT_5 = 209
        SE_COP_IsT_7 = 210
        SE_COP_IsT_3A = 211
        SE_COP_IsT_5A = 212
        SE_COP_IsT_7A = 213
        SE_COP_I1TA_4 = 214
        SE_COP_I1TA_5 = 215
        SE_COP_I1TA_7 = 216
        SE_COP_I2TA_4 = 217
        SE_COP_I2TA_5 = 218
        SE_SOL_PoT_3 = 219
        SE_SOL_PoT_5 = 220
        SE_SOL_PoT_7 = 221
        SE_SOL_PoT_2 = 222
        SE_SOL_IsT_3 = 223
        SE_SOL_IsT_5 = 224
        SE_SOL_IsT_7 = 225
        SE_BAL_PoT_3 = 226
        SE_BAL_PoT_5 = 227
        SE_BAL_PoT_7 = 228
        SE_BAL_PoT_2 = 229
        SE_BAL_IsT_3 = 230
        SE_BAL_IsT_5 = 231
        SE_BAL_IsT_7 = 232
        PIL_ParSolaIso = 233
        PIL_SenzaParSenzaIso = 234
        PIL_SenzaParIsoInQT = 235
        PIL_ParSenzaIso = 236
        PIL_ParIsoInQT = 237
        PIL_IsoSuStrutturaSecondariaInSRQT = 238
        PIL_IsoSuStrutturaSecondariaInCR = 239
        PIL_IsoSuStrutturaSecondariaInSR = 240
        SER_TelaioInIso = 241
        SER_TelaioInLegnoFilo = 242
        SER_TelaioInIsoAsimmetrico = 243
        SER_TelaioInIsoSimmetrico = 244
        SER_TelaioInCIL = 245
        SER_TelaioInCIL_Asimmetrico = 246
        SER_TelaioInCIL_Simmetrico = 247
        SER_TelaioInLegno = 248
        SER_TelaioInLegnoAsimmetrico = 249
        SER_TelaioInLegnoSimmetrico = 250
        SER_TelaioInRecIsoCavita = 251
        SER_TelaioInRecIsoCavita_Asimmetrico = 252
        SER_TelaioInRecCIL = 253
        SER_TelaioInRecCIL_Asimmetrico = 254
        SER_TelaioInRecLegno = 255
        SER_TelaioInRecLegno_Asimmetrico = 256
        ASP_SenzaSpallinaSenzaIso = 257
        ASP_SpallinaIsoSenzaIsoNelMuro = 258
        ASP_SpallinaSenzaIsoSenzaIsoNelMuro = 259
        ASP_SpallinaNessunaIsoControtelaio = 260
        ASP_SenzaSpallinaIsoNelMuro = 261
        ASP_SpallinaIsoIsoNelMuro = 262
        ASP_SpallinaSenzaIsoIsoNelMuro = 263
        ASP_SpallinaIsoControtelaio = 264
        Parete_Pilastro = 265
        Parete_Trave = 266
        Parete_Vetrocamera = 267
        Parete_Vetroisolante = 268
        Solaio_Pilastro = 269
        Solaio_Trave = 270
        Solaio_Trave_Parapetto = 271
        Parete_Architrave_Facciata_Interna_Est = 272
        Parete_Architrave_Facciata_Interna_Pacchetto = 273
        Facciata_Interna_Est_Infisso_Esterno = 274
        Facciata_Interna_Pacchetto_Infisso_Esterno = 275
        Angolo_Facciata_Esterna__Pilastro_SPAR_SOTTILE = 276
        Angolo_Facciata_Interna__Pilastro_SPAR_SOTTILE = 277
        Solaio_Trave_Est = 278
        Solaio_Trave_Pacchetto = 279
        Angolo_Facciata_Interna__Trave_Pacchetto = 280
        Solaio_Pilastro_Est = 281
        Marcapiano_Trave = 282
        PARETE_ESTERNA_PIL_RC_IN = 283
        PARETE_ESTERNA_PIL_RC_IN_No_INTONACO = 284
        PARETE_ESTERNA_PIL_M = 285
        PARETE_ESTERNA_PIL_RC_OUT = 286
        PARETE_ESTERNA_TR_RC_IN = 287
        PARETE_ESTERNA_TR_RC_IN_No_INTONACO = 288
        PARETE_ESTERNA_TR_M = 289
        PARETE_ESTERNA_TR_RC_OUT = 290
        ARCHITRAVE_IN = 291
        ARCHITRAVE_OUT_ = 292
        SOLAIO_TRAVE_PARETE_PILASTRO_OUT_REI = 293
        SOLAIO_TRAVE_PARETE_PILASTRO_OUT_REI_No_INTONACO = 294
        SOLAIO_TRAVE_PARETE_PILASTRO_IN_REI = 295
        SOLAIO_TRAVE_PILASTRO_INTERNO_RC_IN = 296
        SOLAIO_TRAVE_PILASTRO_INTERNO_RC_IN_No_INTONACO = 297
        SOLAIO_TRAVE_PILASTRO_OUT_RC_IN = 298
        SOLAIO_TRAVE_PILASTRO_OUT_RC_IN_No_INTONACO = 299
        SOLAIO_TRAVE_PILASTRO_OUT_RC_OUT = 300
        PILASTRO_ESTERNO_IN = 301
        SOLAIO_TRAVE_PILASTRO_INTERNO_SO_IN_No_ISO_INT = 302
        SOLAIO_TRAVE_PILASTRO_OUT_SO_IN_No_ISO_INT = 303
        SOLAIO_TRAVE_PILASTRO_IN_SO_No_ISO_INT = 304
        SOLAIO_PILASTRO_OUT_SO_ISO_ADIACENTE = 305
        SOLAIO_TRAVE_PILASTRO_OUT_SO = 306
        SOLAIO_TRAVE_PILASTRO_INTERNO_SO_TR = 307
        SOLAIO_TRAVE_PILASTRO_OUT_SO_TR = 308
        PIN_SPA_25_99 = 309
        PIN_SPA_26_99 = 310
        PIN_SPA_27_99 = 311
        PIN_SPA_32_99 = 312
        PIN_PDA_99 = 313
        BAL_SPA_CLASSIC_2_99 = 314
        BAL_SPA_CLASSIC_3_99 = 315
        BAL_SPA_CLASSIC_53_99 = 316
        BAL_SPA_CLASSIC_57_99 = 317
        BAL_SPA_4_99 = 318
        BAL_SPA_12_99 = 319
        BAL_SPA_40_99 = 320
        BAL_SPA_41_99 = 321
        BAL_SPA_42_99 = 322
        BAL_PDA_99 = 323
        BAL_PDA_BRISE_221_99 = 324
        BAL_SPA_A_220_99 = 325
        COM_SPA_D1_N_99 = 326
        COM_SPA_D1_D_99 = 327
        COM_SPA_D2_D_99 = 328
        NTSE501 = 329
        NTSE501B = 330
        NTSE501C = 331
        NTSE500 = 332
        NTSE500B = 333
        NTSE500C = 334
        Pilastro_Tipo = 335
        ManualeVecchio0 = 336
        ManualeOption1 = 337
        ManualeOptionRoll2 = 338
        ManualeOptionPunctual3 = 339
        Pilastro_IntonacoTipo4 = 340
        Pilastro_IntonacoTipo5 = 341
        EsclusoCalcoloAccessorio6 = 342
        Angolare_IntoInterno7 = 343
        Angolare_IntoEsterno8 = 344
        Angolare_rollInterno9 = 345
        Angolare_rollEsterno10 = 346
        Angolare_PuntualeInterno11 = 347
        Angolare_PuntualeEsterno12 = 348
        Pilastro_IntoInterno13 = 349
        Pilastro_IntoEsterno14 = 350
        Pilastro_RollInterno15 = 351
        Pilastro_rollEsterno16 = 352
        Pilastro_PuntualeInterno17 = 353
        Pilastro_PuntualeEsterno18 = 354
        Pilastro_PuntualeEsterno19 = 355
        Cassonetto_intoInterno20 = 356
        Cassonetto_intoEsterno21 = 357
        Cassonetto_rollInterno22 = 358
        Cassonetto_rollEsterno23 = 359
        Cassonetto_puntualeInterno24 = 360
        Cassonetto_puntualeEsterno25 = 361
        Cornicione_intoInterno26 = 362
        Cornicione_intoEsterno27 = 363
        Cornicione_rollInterno28 = 364
        Cornicione_rollEsterno29 = 365
        Cornicione_puntualeInterno30 = 366
        Cornicione_puntualeEsterno31 = 367
        Architrave32 = 368
        Struttura_al_rustico33 = 369
        Balconi_intoInterno34 = 370
        Balconi_intoInterno35 = 371
        Balconi_rollInterno36 = 372
        Balconi_rollInterno37 = 373
        Balconi_rollEsterno38 = 374
        Balconi_rollEsterno39 = 375
        Balconi_rollEsterno40 = 376
        Balconi_rollEsterno41 = 377
        Balconi_rollEsterno42 = 378
        Balconi_rollEsterno43 = 379
        Balconi_rollEsterno44 = 380
        Balconi_rollEsterno45 = 381
        Balconi_rollEsterno46 = 382
        Balconi_rollEsterno47 = 383
        h_trave_intoInterno55 = 384
        h_trave_rollInterno56 = 385
        h_trave_PuntualeInterno57 = 386
        h_trave_rollInterno58 = 387
        h_trave_puntualeEsterno59 = 388
        h_trave_rollEsterno60 = 389
        h_trave_puntualeEsterno61 = 390
        Finestra_corrisp_al_centro_parete_InToInterno62 = 391
        Finestra_corrisp_al_centro_parete_InToEsterno63 = 392
        Finestra_corrisp_al_centro_parete_rollInterno64 = 393
        Finestra_corrisp_al_centro_parete_rollEsterno65 = 394
        intradosso_coperto_pilastropilastro1 = 395
        intradosso_coperto_pilastropilastro2 = 396
        intradosso_coperto_pilastropilastro3 = 397
        intradosso_coperto_pilastropilastro4 = 398
        intradosso_coperto_pilastropilastro5 = 399
        intradosso_coperto_pilastropilastro6 = 400
        Manuale48 = 401
        Manuale49 = 402
        Manuale50 = 403
        Manuale51 = 404
        Manuale52 = 405
        Manuale53 = 406
        Manuale54 = 407
        Balconi_Solettavetrocemento68 = 408
        Solettavetrocemento_intoInterno66 = 409
        totaleSolettavetrocemento72 = 410
        Solettavetrocemento_rollInterno67 = 411
        Solettavetrocemento_rollInterno73 = 412
        totaleSolettavetrocemento78 = 413
        Solettavetrocemento_rollEsterno69 = 414
        Solettavetrocemento_puntualeInterno70 = 415
        Solettavetrocemento_rollEsterno75 = 416
        Solettavetrocemento_puntualeInterno76 = 417
        Solettavetrocemento_rollEsterno81 = 418
        Solettavetrocemento_puntualeInterno82 = 419
        Solettavetrocemento_puntualeEsterno71 = 420
        Solettavetrocemento_puntualeInterno77 = 421
        Solettavetrocemento_puntualeEsterno83 = 422
        Solettavetrocemento_intoInterno74 = 423
        Solettavetrocemento_intoInterno80 = 424
        Solettavetrocemento_puntualeEsterno79 = 425
    End Enum

    ''' <summary>
    ''' Prefix that GetDescrizione puts in front of the PIL, ASP, ARI, COP, SOL, PIN and BAL
    ''' descriptions. As a Shared field initialiser, it reads the resource once, when the class is
    ''' first used. The prefix therefore keeps the text returned at that moment, while the suffix
    ''' resources in GetDescrizione are read again on every call.
    ''' </summary>
    Private Shared cPonteTermicoFormatoDallaGiunzione As String = My.Resources.Resources.Ponte_termico_formato_dalla_gi
    ''' <summary>
    ''' Prefix for COM_001 to COM_003 in GetDescrizione, read once like the other shared prefixes.
    ''' </summary>
    Private Shared cPonteTermicoDiTipoGeometrico As String = My.Resources.Resources.Ponte_termico_di_tipo_geometri
    ''' <summary>
    ''' Prefix for DIS_001 to DIS_003. The DIS suffixes are the same three resources the COM codes
    ''' use, so this prefix alone tells a displuvio description from a compluvio one.
    ''' </summary>
    Private Shared cPonteTermicoDiTipoGeometrico2 As String = My.Resources.Resources.Ponte_termico_di_tipo_geometri0
    ''' <summary>
    ''' Prefix used only by the SER codes in GetDescrizione. Every other family except COM and DIS
    ''' uses cPonteTermicoFormatoDallaGiunzione instead.
    ''' </summary>
    Private Shared cPonteTermicoFormatoDalContattoTraSerramentoEParete As String = My.Resources.Resources.Ponte_termico_formato_dal_cont
    ''' <summary>
    ''' Returns the label of a category by handing the value to GetEnumDescription from the imported
    ''' library. In this class, the only text attached to E_CATEGORIA values is their Description
    ''' attribute.
    ''' </summary>
    Public Shared Function GetCategoria(ByVal categoria As E_CATEGORIA) As String
        Return GetEnumDescription(categoria)
    End Function

    ''' <summary>
    ''' Builds a new list of all nine categories on each call, in numeric order 0 to 8. A caller may
    ''' sort or trim the returned list without affecting later calls.
    ''' </summary>
    Public Shared Function GetCategorie() As List(Of E_CATEGORIA)
        Dim out As New List(Of E_CATEGORIA)
        out.Add(E_CATEGORIA.Parete_con_pilastro)
        out.Add(E_CATEGORIA.Angolo_sporgente)
        out.Add(E_CATEGORIA.Angolo_rientrante)
        out.Add(E_CATEGORIA.Parete_solaio)
        out.Add(E_CATEGORIA.Parete_esterna_con_parete_interna)
        out.Add(E_CATEGORIA.Balcone)
        out.Add(E_CATEGORIA.Parete_con_copertura_piana)
        out.Add(E_CATEGORIA.Parete_con_serramento)
        out.Add(E_CATEGORIA.Compluvi_e_displuvi)
        Return out
    End Function

    ''' <summary>
    ''' Maps a kind to its category by testing numeric ranges over the enum. Select Case tries
    ''' branches top to bottom and stops at the first match. The ranges here do not overlap, so
    ''' their order in the Select does not change the result. Example: SER_005 is 70, which lies
    ''' inside SER_001 (66) To SER_018 (83), so the result is Parete_con_serramento.
    ''' </summary>
    Public Shared Function GetCategoriaFromTipo(ByVal tipo As E_TIPO_PONTE) As E_CATEGORIA
        Select Case tipo
            ' PIL_001 To PIL_008 covers 0 to 7. A PIL_009 appended after DIS_003 would fall
            ' outside this range and end up in Case Else.
            Case E_TIPO_PONTE.PIL_001 To E_TIPO_PONTE.PIL_008
                Return E_CATEGORIA.Parete_con_pilastro
            Case E_TIPO_PONTE.ASP_008 To E_TIPO_PONTE.ASP_011
                Return E_CATEGORIA.Angolo_sporgente
            Case E_TIPO_PONTE.ARI_008 To E_TIPO_PONTE.ARI_011
                Return E_CATEGORIA.Angolo_rientrante
            ' Each corner family needs a second range because ASP_001 to ASP_007 (16 to 22) and
            ' ARI_001 to ARI_007 (23 to 29) do not adjoin the 008 to 011 codes (8 to 15).
            Case E_TIPO_PONTE.ASP_001 To E_TIPO_PONTE.ASP_007
                Return E_CATEGORIA.Angolo_sporgente
            Case E_TIPO_PONTE.ARI_001 To E_TIPO_PONTE.ARI_007
                Return E_CATEGORIA.Angolo_rientrante
            Case E_TIPO_PONTE.SOL_001 To E_TIPO_PONTE.SOL_007
                Return E_CATEGORIA.Parete_solaio
            Case E_TIPO_PONTE.PIN_001 To E_TIPO_PONTE.PIN_004
                Return E_CATEGORIA.Parete_esterna_con_parete_interna
            Case E_TIPO_PONTE.BAL_001 To E_TIPO_PONTE.BAL_007
                Return E_CATEGORIA.Balcone
            ' The COP range is tested after SOL, PIN and BAL even though its values are lower.
            ' Because the ranges are disjoint, its position here does not affect the outcome.
            Case E_TIPO_PONTE.COP_001 To E_TIPO_PONTE.COP_018
                Return E_CATEGORIA.Parete_con_copertura_piana
            Case E_TIPO_PONTE.SER_001 To E_TIPO_PONTE.SER_018
                Return E_CATEGORIA.Parete_con_serramento
            ' Catches COM_001 to DIS_003 (84 to 89) and every explicitly valued member from 90 to
            ' 425. A kind with no range of its own is therefore reported as Compluvi_e_displuvi
            ' rather than raising an error.
            Case Else
                Return E_CATEGORIA.Compluvi_e_displuvi
        End Select
    End Function

    ''' <summary>
    ''' Inverse of GetCategoriaFromTipo for the family codes. It returns a fresh list of the kinds
    ''' in one category, ordered by the number in the code rather than by enum value. For every kind
    ''' listed, GetCategoriaFromTipo gives back the category asked for. A category value outside 0
    ''' to 8 matches no branch and yields an empty list, and the explicitly valued members are never
    ''' listed.
    ''' </summary>
    Public Shared Function GetTipiFromCategorie(ByVal categoria As E_CATEGORIA) As List(Of E_TIPO_PONTE)
        Dim out As New List(Of E_TIPO_PONTE)
        Select Case categoria
            Case E_CATEGORIA.Parete_con_pilastro
                out.Add(E_TIPO_PONTE.PIL_001)
                out.Add(E_TIPO_PONTE.PIL_002)
                out.Add(E_TIPO_PONTE.PIL_003)
                out.Add(E_TIPO_PONTE.PIL_004)
                out.Add(E_TIPO_PONTE.PIL_005)
                out.Add(E_TIPO_PONTE.PIL_006)
                out.Add(E_TIPO_PONTE.PIL_007)
                out.Add(E_TIPO_PONTE.PIL_008)
            ' ASP_001 is listed first even though its value (16) is higher than ASP_008 (8), so
            ' the order shown follows the code numbers. The Angolo_rientrante branch below does
            ' the same.
            Case E_CATEGORIA.Angolo_sporgente
                out.Add(E_TIPO_PONTE.ASP_001)
                out.Add(E_TIPO_PONTE.ASP_002)
                out.Add(E_TIPO_PONTE.ASP_003)
                out.Add(E_TIPO_PONTE.ASP_004)
                out.Add(E_TIPO_PONTE.ASP_005)
                out.Add(E_TIPO_PONTE.ASP_006)
                out.Add(E_TIPO_PONTE.ASP_007)
                out.Add(E_TIPO_PONTE.ASP_008)
                out.Add(E_TIPO_PONTE.ASP_009)
                out.Add(E_TIPO_PONTE.ASP_010)
                out.Add(E_TIPO_PONTE.ASP_011)
            Case E_CATEGORIA.Angolo_rientrante
                out.Add(E_TIPO_PONTE.ARI_001)
                out.Add(E_TIPO_PONTE.ARI_002)
                out.Add(E_TIPO_PONTE.ARI_003)
                out.Add(E_TIPO_PONTE.ARI_004)
                out.Add(E_TIPO_PONTE.ARI_005)
                out.Add(E_TIPO_PONTE.ARI_006)
                out.Add(E_TIPO_PONTE.ARI_007)
                out.Add(E_TIPO_PONTE.ARI_008)
                out.Add(E_TIPO_PONTE.ARI_009)
                out.Add(E_TIPO_PONTE.ARI_010)
                out.Add(E_TIPO_PONTE.ARI_011)
            Case E_CATEGORIA.Parete_solaio
                out.Add(E_TIPO_PONTE.SOL_001)
                out.Add(E_TIPO_PONTE.SOL_002)
                out.Add(E_TIPO_PONTE.SOL_003)
                out.Add(E_TIPO_PONTE.SOL_004)
                out.Add(E_TIPO_PONTE.SOL_005)
                out.Add(E_TIPO_PONTE.SOL_006)
                out.Add(E_TIPO_PONTE.SOL_007)
            Case E_CATEGORIA.Parete_esterna_con_parete_interna
                out.Add(E_TIPO_PONTE.PIN_001)
                out.Add(E_TIPO_PONTE.PIN_002)
                out.Add(E_TIPO_PONTE.PIN_003)
                out.Add(E_TIPO_PONTE.PIN_004)
            Case E_CATEGORIA.Balcone
                out.Add(E_TIPO_PONTE.BAL_001)
                out.Add(E_TIPO_PONTE.BAL_002)
                out.Add(E_TIPO_PONTE.BAL_003)
                out.Add(E_TIPO_PONTE.BAL_004)
                out.Add(E_TIPO_PONTE.BAL_005)
                out.Add(E_TIPO_PONTE.BAL_006)
                out.Add(E_TIPO_PONTE.BAL_007)
            Case E_CATEGORIA.Parete_con_copertura_piana
                out.Add(E_TIPO_PONTE.COP_001)
                out.Add(E_TIPO_PONTE.COP_002)
                out.Add(E_TIPO_PONTE.COP_003)
                out.Add(E_TIPO_PONTE.COP_004)
                out.Add(E_TIPO_PONTE.COP_005)
                out.Add(E_TIPO_PONTE.COP_006)
                out.Add(E_TIPO_PONTE.COP_007)
                out.Add(E_TIPO_PONTE.COP_008)
                out.Add(E_TIPO_PONTE.COP_009)
                out.Add(E_TIPO_PONTE.COP_010)
                out.Add(E_TIPO_PONTE.COP_011)
                out.Add(E_TIPO_PONTE.COP_012)
                out.Add(E_TIPO_PONTE.COP_013)
                out.Add(E_TIPO_PONTE.COP_014)
                out.Add(E_TIPO_PONTE.COP_015)
                out.Add(E_TIPO_PONTE.COP_016)
                out.Add(E_TIPO_PONTE.COP_017)
                out.Add(E_TIPO_PONTE.COP_018)
            Case E_CATEGORIA.Parete_con_serramento
                out.Add(E_TIPO_PONTE.SER_001)
                out.Add(E_TIPO_PONTE.SER_002)
                out.Add(E_TIPO_PONTE.SER_003)
                out.Add(E_TIPO_PONTE.SER_004)
                out.Add(E_TIPO_PONTE.SER_005)
                out.Add(E_TIPO_PONTE.SER_006)
                out.Add(E_TIPO_PONTE.SER_007)
                out.Add(E_TIPO_PONTE.SER_008)
                out.Add(E_TIPO_PONTE.SER_009)
                out.Add(E_TIPO_PONTE.SER_010)
                out.Add(E_TIPO_PONTE.SER_011)
                out.Add(E_TIPO_PONTE.SER_012)
                out.Add(E_TIPO_PONTE.SER_013)
                out.Add(E_TIPO_PONTE.SER_014)
                out.Add(E_TIPO_PONTE.SER_015)
                out.Add(E_TIPO_PONTE.SER_016)
                out.Add(E_TIPO_PONTE.SER_017)
                out.Add(E_TIPO_PONTE.SER_018)
            ' Compluvi and displuvi share one category: the three COM kinds come first, then the
            ' three DIS kinds.
            Case E_CATEGORIA.Compluvi_e_displuvi
                out.Add(E_TIPO_PONTE.COM_001)
                out.Add(E_TIPO_PONTE.COM_002)
                out.Add(E_TIPO_PONTE.COM_003)
                out.Add(E_TIPO_PONTE.DIS_001)
                out.Add(E_TIPO_PONTE.DIS_002)
                out.Add(E_TIPO_PONTE.DIS_003)
        End Select
        Return out
    End Function

    ''' <summary>
    ''' Builds the long description of a family code by concatenating a shared prefix with a
    ''' per-code suffix, both taken from project resources. PIL to BAL codes use the giunzione
    ''' prefix, SER codes use the window-contact prefix, and COM and DIS each use their own
    ''' geometric prefix. Any kind outside PIL_001 to DIS_003 returns String.Empty.
    ''' </summary>
    Public Shared Function GetDescrizione(ByVal tipo As E_TIPO_PONTE) As String

        Select Case tipo
            ' PIL, ASP, ARI, COP, SOL, PIN and BAL all start with the same prefix, so only the
            ' suffix resource varies from code to code. Several suffix names differ only by a
            ' trailing digit, so the exact resource name matters when editing a case.
            Case E_TIPO_PONTE.PIL_001 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_d
            Case E_TIPO_PONTE.PIL_002 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_d0
            Case E_TIPO_PONTE.PIL_003 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_i
            Case E_TIPO_PONTE.PIL_004 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_non_isola
            Case E_TIPO_PONTE.PIL_005 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_i0
            Case E_TIPO_PONTE.PIL_006 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_i1
            Case E_TIPO_PONTE.PIL_007 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_a
            Case E_TIPO_PONTE.PIL_008 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_a0
            Case E_TIPO_PONTE.ASP_008 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par
            Case E_TIPO_PONTE.ASP_009 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par0
            Case E_TIPO_PONTE.ASP_010 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par1
            Case E_TIPO_PONTE.ASP_011 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par2
            Case E_TIPO_PONTE.ARI_008 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa
            Case E_TIPO_PONTE.ARI_009 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa0
            Case E_TIPO_PONTE.ARI_010 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa1
            Case E_TIPO_PONTE.ARI_011 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa2
            Case E_TIPO_PONTE.ASP_001 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par3
            Case E_TIPO_PONTE.ASP_002 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par4
            Case E_TIPO_PONTE.ASP_003 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par5
            Case E_TIPO_PONTE.ASP_004 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par6
            Case E_TIPO_PONTE.ASP_005 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par7
            Case E_TIPO_PONTE.ASP_006 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par8
            Case E_TIPO_PONTE.ASP_007 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_sporgente_di_due_par9
            Case E_TIPO_PONTE.ARI_001 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa3
            Case E_TIPO_PONTE.ARI_002 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa4
            Case E_TIPO_PONTE.ARI_003 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa5
            Case E_TIPO_PONTE.ARI_004 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa6
            Case E_TIPO_PONTE.ARI_005 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa7
            Case E_TIPO_PONTE.ARI_006 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa8
            Case E_TIPO_PONTE.ARI_007 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.ad_angolo_rientrante_di_due_pa9
            Case E_TIPO_PONTE.COP_001 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_dall_est
            Case E_TIPO_PONTE.COP_002 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_dall_int
            Case E_TIPO_PONTE.COP_003 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_in_mezze
            Case E_TIPO_PONTE.COP_004 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_non_isolata_con_
            Case E_TIPO_PONTE.COP_005 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_dall_est0
            Case E_TIPO_PONTE.COP_006 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_dall_int0
            Case E_TIPO_PONTE.COP_007 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_in_mezze0
            Case E_TIPO_PONTE.COP_008 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_non_isolata_con_0
            Case E_TIPO_PONTE.COP_009 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_dall_est1
            Case E_TIPO_PONTE.COP_010 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_dall_est2
            Case E_TIPO_PONTE.COP_011 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_dall_est3
            Case E_TIPO_PONTE.COP_012 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_in_mezze1
            Case E_TIPO_PONTE.COP_013 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_in_mezze2
            Case E_TIPO_PONTE.COP_014 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_in_mezze3
            Case E_TIPO_PONTE.COP_015 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_in_mezze4
            Case E_TIPO_PONTE.COP_016 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_non_isolata_con_1
            Case E_TIPO_PONTE.COP_017 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_all_inte
            Case E_TIPO_PONTE.COP_018 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_isolata_all_inte0
            Case E_TIPO_PONTE.SOL_001 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_esterna_isolata_
            Case E_TIPO_PONTE.SOL_002 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_esterna_isolata_0
            Case E_TIPO_PONTE.SOL_003 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_esterna_isolata_1
            Case E_TIPO_PONTE.SOL_004 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_esterna_non_isol
            Case E_TIPO_PONTE.SOL_005 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_esterna_isolata_2
            Case E_TIPO_PONTE.SOL_006 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_esterna_isolata_3
            Case E_TIPO_PONTE.SOL_007 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_esterna_isolata_4
            Case E_TIPO_PONTE.PIN_001 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_interna_e_una_pa
            Case E_TIPO_PONTE.PIN_002 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_interna_e_una_pa0
            Case E_TIPO_PONTE.PIN_003 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_interna_e_una_pa1
            Case E_TIPO_PONTE.PIN_004 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_una_parete_interna_e_una_pa2
            Case E_TIPO_PONTE.BAL_001 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_d1
            Case E_TIPO_PONTE.BAL_002 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_d2
            Case E_TIPO_PONTE.BAL_003 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_i2
            Case E_TIPO_PONTE.BAL_004 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_non_isola0
            Case E_TIPO_PONTE.BAL_005 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_d3
            Case E_TIPO_PONTE.BAL_006 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_d4
            Case E_TIPO_PONTE.BAL_007 : Return cPonteTermicoFormatoDallaGiunzione & My.Resources.Resources.di_due_pareti_uguali_isolate_d5
            ' From here on, the SER codes switch to the prefix about contact between window and
            ' wall. Their suffix resource names end in digits that mark variants of the same wall
            ' type.
            Case E_TIPO_PONTE.SER_001 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_dall_esterno_serrament
            Case E_TIPO_PONTE.SER_002 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_dall_interno_serrament
            Case E_TIPO_PONTE.SER_003 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_dall_inteno_serramento
            Case E_TIPO_PONTE.SER_004 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_in_mezzeria_serramento
            Case E_TIPO_PONTE.SER_005 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_in_mezzeria_serramento0
            Case E_TIPO_PONTE.SER_006 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.non_isolata_serramento_in_mezz
            Case E_TIPO_PONTE.SER_007 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_dall_esterno_serrament0
            Case E_TIPO_PONTE.SER_008 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_dall_interno_serrament0
            Case E_TIPO_PONTE.SER_009 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_dall_interno_serrament1
            Case E_TIPO_PONTE.SER_010 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_in_mezzeria_serramento1
            Case E_TIPO_PONTE.SER_011 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_in_mezzeria_serramento2
            Case E_TIPO_PONTE.SER_012 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.non_isolata_serramento_a_filo_
            Case E_TIPO_PONTE.SER_013 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_dall_esterno_serrament1
            Case E_TIPO_PONTE.SER_014 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_dall_interno_serrament2
            Case E_TIPO_PONTE.SER_015 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_dall_esterno_serrament2
            Case E_TIPO_PONTE.SER_016 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_in_mezzeria_serramento3
            Case E_TIPO_PONTE.SER_017 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.isolata_in_mezzeria_serramento4
            Case E_TIPO_PONTE.SER_018 : Return cPonteTermicoFormatoDalContattoTraSerramentoEParete & My.Resources.Resources.non_isolata_serramento_a_filo_0
            ' COM and DIS reuse the same three suffixes, isolata_esternamente,
            ' isolata_internamente and non_isolata. For example, COM_001 and DIS_001 differ only
            ' by their prefix.
            Case E_TIPO_PONTE.COM_001 : Return cPonteTermicoDiTipoGeometrico & My.Resources.Resources.isolata_esternamente
            Case E_TIPO_PONTE.COM_002 : Return cPonteTermicoDiTipoGeometrico & My.Resources.Resources.isolata_internamente
            Case E_TIPO_PONTE.COM_003 : Return cPonteTermicoDiTipoGeometrico & My.Resources.Resources.non_isolata
            Case E_TIPO_PONTE.DIS_001 : Return cPonteTermicoDiTipoGeometrico2 & My.Resources.Resources.isolata_esternamente
            Case E_TIPO_PONTE.DIS_002 : Return cPonteTermicoDiTipoGeometrico2 & My.Resources.Resources.isolata_internamente
            Case E_TIPO_PONTE.DIS_003 : Return cPonteTermicoDiTipoGeometrico2 & My.Resources.Resources.non_isolata
            ' Reached by every explicitly valued member from 90 upward, which therefore has no
            ' description.
            Case Else : Return String.Empty
        End Select
    End Function
    ''' <summary>
    ''' Short Italian name for each family code. These are written as string literals rather than
    ''' resources, so unlike GetDescrizione they do not depend on resource lookup. Explicitly valued
    ''' members get String.Empty.
    ''' </summary>
    Public Shared Function GetNome(ByVal tipo As E_TIPO_PONTE) As String
        Select Case tipo
            Case E_TIPO_PONTE.PIL_001 : Return "Parete esterna isolata all'esterno con pilastro non isolato"
            Case E_TIPO_PONTE.PIL_002 : Return "Parete esterna isolata all'interno con pilastro non isolato"
            Case E_TIPO_PONTE.PIL_003 : Return "Parete esterna isolata in mezzeria con pilastro non isolato"
            Case E_TIPO_PONTE.PIL_004 : Return "Parete esterna non isolata con pilastro non isolato"
            Case E_TIPO_PONTE.PIL_005 : Return "Parete esterna isolata in mezzeria con pilastro isolato all'esterno"
            Case E_TIPO_PONTE.PIL_006 : Return "Parete esterna isolata in mezzeria con pilastro isolato all'interno"
            Case E_TIPO_PONTE.PIL_007 : Return "Parete esterna isolata all'esterno con pilastro isolato all'esterno"
            Case E_TIPO_PONTE.PIL_008 : Return "Parete esterna isolata all'interno con pilastro isolato all'interno"
            ' ASP_008 to ASP_011 are the corners without a pillar, and ASP_001 to ASP_007 further
            ' down are those with one. This matches the split between GetValore_ASP and
            ' GetValore_ASP2.
            Case E_TIPO_PONTE.ASP_008 : Return "Angolo sporgente isolato dall'esterno senza pilastro"
            Case E_TIPO_PONTE.ASP_009 : Return "Angolo sporgente isolato all'interno senza pilastro"
            Case E_TIPO_PONTE.ASP_010 : Return "Angolo sporgente isolato in mezzeria senza pilastro"
            Case E_TIPO_PONTE.ASP_011 : Return "Angolo sporgente non isolato senza pilastro"
            Case E_TIPO_PONTE.ARI_008 : Return "Angolo rientrante isolato dall'interno senza pilastro"
            Case E_TIPO_PONTE.ARI_009 : Return "Angolo rientrante isolato all'esterno senza pilastro"
            Case E_TIPO_PONTE.ARI_010 : Return "Angolo rientrante isolato in mezzeria senza pilastro"
            Case E_TIPO_PONTE.ARI_011 : Return "Angolo rientrante non isolato senza pilastro"
            Case E_TIPO_PONTE.ASP_001 : Return "Angolo sporgente isolato dall'esterno con pilastro"
            Case E_TIPO_PONTE.ASP_002 : Return "Angolo sporgente isolato all'interno con pilastro"
            Case E_TIPO_PONTE.ASP_003 : Return "Angolo sporgente isolato in mezzeria con pilastro"
            Case E_TIPO_PONTE.ASP_004 : Return "Angolo sporgente non isolato con pilastro"
            Case E_TIPO_PONTE.ASP_005 : Return "Angolo sporgente isolato dall'esterno con pilastro isolato"
            Case E_TIPO_PONTE.ASP_006 : Return "Angolo sporgente isolato all'interno con pilastro isolato"
            Case E_TIPO_PONTE.ASP_007 : Return "Angolo sporgente isolato in mezzeria con pilastro isolato"
            Case E_TIPO_PONTE.ARI_001 : Return "Angolo rientrante isolato dall'interno con pilastro"
            Case E_TIPO_PONTE.ARI_002 : Return "Angolo rientrante isolato all'esterno con pilastro"
            Case E_TIPO_PONTE.ARI_003 : Return "Angolo rientrante isolato in mezzeria con pilastro"
            Case E_TIPO_PONTE.ARI_004 : Return "Angolo rientrante non isolato con pilastro"
            Case E_TIPO_PONTE.ARI_005 : Return "Angolo rientrante isolato dall'interno con pilastro isolato"
            Case E_TIPO_PONTE.ARI_006 : Return "Angolo rientrante isolato all'esterno con pilastro isolato"
            Case E_TIPO_PONTE.ARI_007 : Return "Angolo rientrante isolato in mezzeria con pilastro isolato"
            ' COP names vary the insulation of wall, roof and beam, and from COP_010 on they also
            ' mention a parapet.
            Case E_TIPO_PONTE.COP_001 : Return "Parete isolata all'esterno con copertura non isolata e trave non isolata"
            Case E_TIPO_PONTE.COP_002 : Return "Parete isolata all'interno con copertura non isolata e trave non isolata"
            Case E_TIPO_PONTE.COP_003 : Return "Parete isolata in mezzeria con copertura non isolata e trave non isolata"
            Case E_TIPO_PONTE.COP_004 : Return "Parete non isolata con copertura non isolata e trave non isolata"
            Case E_TIPO_PONTE.COP_005 : Return "Parete isolata all'esterno con copertura isolata e trave non isolata"
            Case E_TIPO_PONTE.COP_006 : Return "Parete isolata all'interno con copertura isolata e trave non isolata"
            Case E_TIPO_PONTE.COP_007 : Return "Parete isolata in mezzeria con copertura isolata e trave non isolata"
            Case E_TIPO_PONTE.COP_008 : Return "Parete non isolata con copertura isolata e trave non isolata"
            Case E_TIPO_PONTE.COP_009 : Return "Parete isolata all'esterno con copertura isolata e trave isolata"
            Case E_TIPO_PONTE.COP_010 : Return "Parete isolata all'esterno con copertura non isolata, trave isolata e parapetto isolato"
            Case E_TIPO_PONTE.COP_011 : Return "Parete isolata all'esterno con copertura isolata, trave isolata e parapetto isolato"
            Case E_TIPO_PONTE.COP_012 : Return "Parete isolata in mezzeria con copertura non isolata, trave non isolata e parapetto isolato"
            Case E_TIPO_PONTE.COP_013 : Return "Parete isolata in mezzeria con copertura isolata, trave non isolata e parapetto isolato"
            Case E_TIPO_PONTE.COP_014 : Return "Parete isolata in mezzeria con copertura non isolata, trave isolata e parapetto isolato"
            Case E_TIPO_PONTE.COP_015 : Return "Parete isolata in mezzeria con copertura isolata, trave isolata e parapetto isolato"
            Case E_TIPO_PONTE.COP_016 : Return "Parete non isolata con copertura non isolata, trave non isolata e parapetto non isolato"
            Case E_TIPO_PONTE.COP_017 : Return "Parete isolata all'interno con copertura non isolata, trave non isolata e parapetto isolato"
            Case E_TIPO_PONTE.COP_018 : Return "Parete isolata all'interno con copertura isolata, trave non isolata e parapetto isolato"
            Case E_TIPO_PONTE.SOL_001 : Return "Parete isolata all'esterno con solaio e trave non isolata"
            Case E_TIPO_PONTE.SOL_002 : Return "Parete isolata all'interno con solaio e trave non isolata"
            Case E_TIPO_PONTE.SOL_003 : Return "Parete isolata in mezzeria con solaio e trave non isolata"
            Case E_TIPO_PONTE.SOL_004 : Return "Parete non isolata con solaio e trave non isolata"
            Case E_TIPO_PONTE.SOL_005 : Return "Parete isolata all'esterno con solaio e trave isolata"
            Case E_TIPO_PONTE.SOL_006 : Return "Parete isolata in mezzeria con solaio e trave isolata"
            Case E_TIPO_PONTE.SOL_007 : Return "Parete isolata all'interno con solaio e trave isolata"
            Case E_TIPO_PONTE.PIN_001 : Return "Parete esterna isolata all'esterno con parete interna"
            Case E_TIPO_PONTE.PIN_002 : Return "Parete esterna isolata all'interno con parete interna"
            Case E_TIPO_PONTE.PIN_003 : Return "Parete esterna isolata in mezzeria con parete interna"
            Case E_TIPO_PONTE.PIN_004 : Return "Parete esterna non isolata con parete interna"
            Case E_TIPO_PONTE.BAL_001 : Return "Parete esterna isolata all'esterno con balcone non isolato"
            Case E_TIPO_PONTE.BAL_002 : Return "Parete esterna isolata all'interno con balcone non isolato"
            Case E_TIPO_PONTE.BAL_003 : Return "Parete esterna isolata in mezzeria con balcone non isolato"
            Case E_TIPO_PONTE.BAL_004 : Return "Parete esterna non isolata con balcone non isolato"
            Case E_TIPO_PONTE.BAL_005 : Return "Parete esterna isolata all'esterno con balcone isolato sul piano di calpestio"
            Case E_TIPO_PONTE.BAL_006 : Return "Parete esterna isolata all'esterno con balcone isolato completamente"
            Case E_TIPO_PONTE.BAL_007 : Return "Parete esterna isolata all'esterno con balcone isolato sopra e sotto il piano di calpestio"
            Case E_TIPO_PONTE.SER_001 : Return "Serramento in mezzeria su parete isolata all'esterno"
            Case E_TIPO_PONTE.SER_002 : Return "Serramento in mezzeria su parete isolata all'interno"
            Case E_TIPO_PONTE.SER_003 : Return "Serramento in mezzeria su parete isolata all'interno, con risvolto dell'isolante"
            Case E_TIPO_PONTE.SER_004 : Return "Serramento in mezzeria su parete isolata in mezzeria"
            Case E_TIPO_PONTE.SER_005 : Return "Serramento in mezzeria su mazzetta non isolata, parete isolata in mezzeria"
            Case E_TIPO_PONTE.SER_006 : Return "Serramento in mezzeria su parete isolata non isolata"
            Case E_TIPO_PONTE.SER_007 : Return "Serramento a filo esterno su parete isolata all'esterno"
            Case E_TIPO_PONTE.SER_008 : Return "Serramento a filo esterno su parete isolata all'interno"
            Case E_TIPO_PONTE.SER_009 : Return "Serramento a filo esterno su parete isolata all'interno, con risvolto dell'isolante"
            Case E_TIPO_PONTE.SER_010 : Return "Serramento a filo esterno su parete isolata in mezzeria"
            Case E_TIPO_PONTE.SER_011 : Return "Serramento a filo esterno su mazzetta non isolata, parete isolata in mezzeria"
            Case E_TIPO_PONTE.SER_012 : Return "Serramento a filo esterno su parete non isolata"
            Case E_TIPO_PONTE.SER_013 : Return "Serramento a filo interno su parete isolata all'esterno"
            Case E_TIPO_PONTE.SER_014 : Return "Serramento a filo interno su parete isolata all'interno"
            Case E_TIPO_PONTE.SER_015 : Return "Serramento a filo interno su parete isolata all'esterno, con risvolto dell'isolante"
            Case E_TIPO_PONTE.SER_016 : Return "Serramento a filo interno su parete isolata in mezzeria"
            Case E_TIPO_PONTE.SER_017 : Return "Serramento a filo interno su mazzetta non isolata, parete isolata in mezzeria"
            Case E_TIPO_PONTE.SER_018 : Return "Serramento a filo interno su parete non isolata"
            Case E_TIPO_PONTE.COM_001 : Return "Compluvio isolato esternamente"
            Case E_TIPO_PONTE.COM_002 : Return "Compluvio isolato internamente"
            Case E_TIPO_PONTE.COM_003 : Return "Compluvio non isolato"
            Case E_TIPO_PONTE.DIS_001 : Return "Displuvio isolato esternamente"
            Case E_TIPO_PONTE.DIS_002 : Return "Displuvio isolato internamente"
            Case E_TIPO_PONTE.DIS_003 : Return "Displuvio non isolato"
            Case Else : Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Display code of a family code: the enum name with its underscore replaced by a dot, so
    ''' SER_005 gives "SER.005". Each code is written out case by case, so a new family member needs
    ''' its own line here. Explicitly valued members return String.Empty.
    ''' </summary>
    Public Shared Function GetCodice(ByVal tipo As E_TIPO_PONTE) As String
        Select Case tipo
            Case E_TIPO_PONTE.PIL_001 : Return "PIL.001"
            Case E_TIPO_PONTE.PIL_002 : Return "PIL.002"
            Case E_TIPO_PONTE.PIL_003 : Return "PIL.003"
            Case E_TIPO_PONTE.PIL_004 : Return "PIL.004"
            Case E_TIPO_PONTE.PIL_005 : Return "PIL.005"
            Case E_TIPO_PONTE.PIL_006 : Return "PIL.006"
            Case E_TIPO_PONTE.PIL_007 : Return "PIL.007"
            Case E_TIPO_PONTE.PIL_008 : Return "PIL.008"
            Case E_TIPO_PONTE.ASP_008 : Return "ASP.008"
            Case E_TIPO_PONTE.ASP_009 : Return "ASP.009"
            Case E_TIPO_PONTE.ASP_010 : Return "ASP.010"
            Case E_TIPO_PONTE.ASP_011 : Return "ASP.011"
            Case E_TIPO_PONTE.ARI_008 : Return "ARI.008"
            Case E_TIPO_PONTE.ARI_009 : Return "ARI.009"
            Case E_TIPO_PONTE.ARI_010 : Return "ARI.010"
            Case E_TIPO_PONTE.ARI_011 : Return "ARI.011"
            Case E_TIPO_PONTE.ASP_001 : Return "ASP.001"
            Case E_TIPO_PONTE.ASP_002 : Return "ASP.002"
            Case E_TIPO_PONTE.ASP_003 : Return "ASP.003"
            Case E_TIPO_PONTE.ASP_004 : Return "ASP.004"
            Case E_TIPO_PONTE.ASP_005 : Return "ASP.005"
            Case E_TIPO_PONTE.ASP_006 : Return "ASP.006"
            Case E_TIPO_PONTE.ASP_007 : Return "ASP.007"
            Case E_TIPO_PONTE.ARI_001 : Return "ARI.001"
            Case E_TIPO_PONTE.ARI_002 : Return "ARI.002"
            Case E_TIPO_PONTE.ARI_003 : Return "ARI.003"
            Case E_TIPO_PONTE.ARI_004 : Return "ARI.004"
            Case E_TIPO_PONTE.ARI_005 : Return "ARI.005"
            Case E_TIPO_PONTE.ARI_006 : Return "ARI.006"
            Case E_TIPO_PONTE.ARI_007 : Return "ARI.007"
            Case E_TIPO_PONTE.COP_001 : Return "COP.001"
            Case E_TIPO_PONTE.COP_002 : Return "COP.002"
            Case E_TIPO_PONTE.COP_003 : Return "COP.003"
            Case E_TIPO_PONTE.COP_004 : Return "COP.004"
            Case E_TIPO_PONTE.COP_005 : Return "COP.005"
            Case E_TIPO_PONTE.COP_006 : Return "COP.006"
            Case E_TIPO_PONTE.COP_007 : Return "COP.007"
            Case E_TIPO_PONTE.COP_008 : Return "COP.008"
            Case E_TIPO_PONTE.COP_009 : Return "COP.009"
            Case E_TIPO_PONTE.COP_010 : Return "COP.010"
            Case E_TIPO_PONTE.COP_011 : Return "COP.011"
            Case E_TIPO_PONTE.COP_012 : Return "COP.012"
            Case E_TIPO_PONTE.COP_013 : Return "COP.013"
            Case E_TIPO_PONTE.COP_014 : Return "COP.014"
            Case E_TIPO_PONTE.COP_015 : Return "COP.015"
            Case E_TIPO_PONTE.COP_016 : Return "COP.016"
            Case E_TIPO_PONTE.COP_017 : Return "COP.017"
            Case E_TIPO_PONTE.COP_018 : Return "COP.018"
            Case E_TIPO_PONTE.SOL_001 : Return "SOL.001"
            Case E_TIPO_PONTE.SOL_002 : Return "SOL.002"
            Case E_TIPO_PONTE.SOL_003 : Return "SOL.003"
            Case E_TIPO_PONTE.SOL_004 : Return "SOL.004"
            Case E_TIPO_PONTE.SOL_005 : Return "SOL.005"
            Case E_TIPO_PONTE.SOL_006 : Return "SOL.006"
            Case E_TIPO_PONTE.SOL_007 : Return "SOL.007"
            Case E_TIPO_PONTE.PIN_001 : Return "PIN.001"
            Case E_TIPO_PONTE.PIN_002 : Return "PIN.002"
            Case E_TIPO_PONTE.PIN_003 : Return "PIN.003"
            Case E_TIPO_PONTE.PIN_004 : Return "PIN.004"
            Case E_TIPO_PONTE.BAL_001 : Return "BAL.001"
            Case E_TIPO_PONTE.BAL_002 : Return "BAL.002"
            Case E_TIPO_PONTE.BAL_003 : Return "BAL.003"
            Case E_TIPO_PONTE.BAL_004 : Return "BAL.004"
            Case E_TIPO_PONTE.BAL_005 : Return "BAL.005"
            Case E_TIPO_PONTE.BAL_006 : Return "BAL.006"
            Case E_TIPO_PONTE.BAL_007 : Return "BAL.007"
            Case E_TIPO_PONTE.SER_001 : Return "SER.001"
            Case E_TIPO_PONTE.SER_002 : Return "SER.002"
            Case E_TIPO_PONTE.SER_003 : Return "SER.003"
            Case E_TIPO_PONTE.SER_004 : Return "SER.004"
            Case E_TIPO_PONTE.SER_005 : Return "SER.005"
            Case E_TIPO_PONTE.SER_006 : Return "SER.006"
            Case E_TIPO_PONTE.SER_007 : Return "SER.007"
            Case E_TIPO_PONTE.SER_008 : Return "SER.008"
            Case E_TIPO_PONTE.SER_009 : Return "SER.009"
            Case E_TIPO_PONTE.SER_010 : Return "SER.010"
            Case E_TIPO_PONTE.SER_011 : Return "SER.011"
            Case E_TIPO_PONTE.SER_012 : Return "SER.012"
            Case E_TIPO_PONTE.SER_013 : Return "SER.013"
            Case E_TIPO_PONTE.SER_014 : Return "SER.014"
            Case E_TIPO_PONTE.SER_015 : Return "SER.015"
            Case E_TIPO_PONTE.SER_016 : Return "SER.016"
            Case E_TIPO_PONTE.SER_017 : Return "SER.017"
            Case E_TIPO_PONTE.SER_018 : Return "SER.018"
            Case E_TIPO_PONTE.COM_001 : Return "COM.001"
            Case E_TIPO_PONTE.COM_002 : Return "COM.002"
            Case E_TIPO_PONTE.COM_003 : Return "COM.003"
            Case E_TIPO_PONTE.DIS_001 : Return "DIS.001"
            Case E_TIPO_PONTE.DIS_002 : Return "DIS.002"
            Case E_TIPO_PONTE.DIS_003 : Return "DIS.003"
            Case Else : Return String.Empty
        End Select
    End Function

#Region "Calcolo valori"
    ''' <summary>
    ''' Fills psie and psii for the wall-with-pillar kinds from UStar, Spil and LambdaEq, and every
    ''' branch writes the same value to both outputs. The function never assigns its own result, so
    ''' it returns the Double default of 0. A kind outside PIL_001 to PIL_008 leaves psie and psii
    ''' exactly as the caller passed them, since the ByRef arguments are written only inside a
    ''' matching branch.
    ''' </summary>
    Public Shared Function GetValore_PIL(ByVal tipo As E_TIPO_PONTE, ByVal UStar As Double, ByVal Spil As Double, ByVal LambdaEq As Double, ByRef psie As Double, ByRef psii As Double) As Double
        ' A runtime error in any statement is passed over, and execution resumes at the next
        ' statement, so no exception reaches the caller from this method.
        On Error Resume Next
        'Select Case
        Select Case tipo
            ' Example for PIL_001 with UStar = 8 and Spil = 0.4, both inside the Valida_PIL
            ' limits: 0.695 - 0.0635*8 + 2.231*0.4 = 0.695 - 0.508 + 0.8924 = 1.0794, for both
            ' psie and psii.
            Case E_TIPO_PONTE.PIL_001
                psie = (0.695 - 0.0635 * UStar + 2.231 * Spil)
                psii = (0.695 - 0.0635 * UStar + 2.231 * Spil)
            Case E_TIPO_PONTE.PIL_002
                psie = (0.455 - 0.047 * UStar + 2.179 * Spil)
                psii = (0.455 - 0.047 * UStar + 2.179 * Spil)
            Case E_TIPO_PONTE.PIL_003
                psie = (0.65 - 0.06 * UStar + 2.176 * Spil)
                psii = (0.65 - 0.06 * UStar + 2.176 * Spil)
            ' PIL_004 depends on LambdaEq and Spil, and UStar does not enter it. Example: LambdaEq
            ' = 0.5 and Spil = 0.4 give 0.436 - 0.3845 + 0.6624 = 0.7139.
            Case E_TIPO_PONTE.PIL_004
                psie = (0.436 - 0.769 * LambdaEq + 1.656 * Spil)
                psii = (0.436 - 0.769 * LambdaEq + 1.656 * Spil)

            ' PIL_005 and PIL_006 use UStar and LambdaEq, and Spil does not appear. Example for
            ' PIL_005 with UStar = 2 and LambdaEq = 0.5: -0.006 + 0.176 + 0.264 = 0.434.
            Case E_TIPO_PONTE.PIL_005
                psie = (-0.006 + 0.088 * UStar + 0.528 * LambdaEq)
                psii = (-0.006 + 0.088 * UStar + 0.528 * LambdaEq)
            Case E_TIPO_PONTE.PIL_006
                psie = (-0.001 + 0.093 * UStar + 0.51 * LambdaEq)
                psii = (-0.001 + 0.093 * UStar + 0.51 * LambdaEq)

            ' PIL_007 and PIL_008 set both outputs to exactly 0 whatever the inputs. Valida_PIL
            ' sets no limits for them, so they always validate.
            Case E_TIPO_PONTE.PIL_007
                psie = 0
                psii = 0
            Case E_TIPO_PONTE.PIL_008
                psie = 0
                psii = 0
        End Select
    End Function

    ''' <summary>
    ''' Projecting corners without a pillar (ASP_008 to ASP_011). Here psie and psii get separate
    ''' linear formulas in Upar and lambdaEq, unlike the PIL family. The method always returns 0, so
    ''' results are read only from the ByRef outputs, and other kinds leave them untouched.
    ''' </summary>
    Public Shared Function GetValore_ASP(ByVal tipo As E_TIPO_PONTE, ByVal lambdaEq As Double, ByVal Upar As Double, ByRef psie As Double, ByRef psii As Double) As Double
        Select Case tipo
            ' Example with Upar = 0.3 and lambdaEq = 0.5: psie = -0.09 - 0.0471 + 0.016 = -0.1211
            ' and psii = 0.047 + 0.0276 + 0.0635 = 0.1381.
            Case E_TIPO_PONTE.ASP_008
                psie = (-0.09 - 0.157 * Upar + 0.032 * lambdaEq)
                psii = (0.047 + 0.092 * Upar + 0.127 * lambdaEq)
            ' ASP_009 and ASP_010 use 1/lambdaEq instead of lambdaEq. In Double arithmetic, a
            ' lambdaEq of 0 gives Infinity rather than an exception, and Valida_ASP reports
            ' lambdaEq outside 0.23 to 0.81. Example for ASP_009 with Upar = 0.3 and lambdaEq =
            ' 0.5: psie = -0.421 + 0.0171 + 0.074 = -0.3299.
            Case E_TIPO_PONTE.ASP_009
                psie = (-0.421 + 0.057 * Upar + 0.037 / lambdaEq)
                psii = (-0.154 + 0.239 * Upar + 0.016 / lambdaEq)
            Case E_TIPO_PONTE.ASP_010
                psie = (-0.157 - 0.131 * Upar - 0.01 / lambdaEq)
                psii = (0.11 + 0.051 * Upar - 0.012 / lambdaEq)
            ' Example for ASP_011 with Upar = 1.0 and lambdaEq = 0.5: psie = -0.179 + 0.353 -
            ' 1.0185 = -0.8445 and psii = 0.064 - 0.073 + 0.1925 = 0.1835.
            Case E_TIPO_PONTE.ASP_011
                psie = (-0.179 + 0.353 * Upar - 2.037 * lambdaEq)
                psii = (0.064 - 0.073 * Upar + 0.385 * lambdaEq)
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Projecting corners with a pillar (ASP_001 to ASP_007). Most branches combine Ustar and
    ''' lambdaEq. Only ASP_005 uses LPar in place of lambdaEq, which is why Valida_ASP2 checks Lpar
    ''' for that kind alone. The method returns 0.
    ''' </summary>
    Public Shared Function GetValore_ASP2(ByVal tipo As E_TIPO_PONTE, ByVal lambdaEq As Double, ByVal Ustar As Double, ByVal LPar As Double, ByRef psie As Double, ByRef psii As Double) As Double
        Select Case tipo
            Case E_TIPO_PONTE.ASP_001
                psie = (-0.408 + 0.058 * Ustar + 0.944 * lambdaEq)
                psii = (-0.018 + 0.036 * Ustar + 0.996 * lambdaEq)
            Case E_TIPO_PONTE.ASP_002
                psie = (-0.319 + 0.028 * Ustar - 0.068 * lambdaEq)
                psii = (0.071 + 0.007 * Ustar - 0.017 * lambdaEq)
            Case E_TIPO_PONTE.ASP_003
                psie = (-0.31 + 0.047 * Ustar + 0.612 * lambdaEq)
                psii = (0.08 + 0.026 * Ustar + 0.664 * lambdaEq)
            Case E_TIPO_PONTE.ASP_004
                psie = (0.075 + 0.025 * Ustar - 1.056 * lambdaEq)
                psii = (0.35 - 0.003 * Ustar + 0.103 * lambdaEq)

            ' Example for ASP_005 with Ustar = 1.0 and LPar = 0.5: psie = -0.281 + 0.147 + 0.0715
            ' = -0.0625 and psii = 0.385 - 0.116 - 0.099 = 0.17.
            Case E_TIPO_PONTE.ASP_005
                psie = (-0.281 + 0.147 * Ustar + 0.143 * LPar)
                psii = (0.385 - 0.116 * Ustar - 0.198 * LPar)
            Case E_TIPO_PONTE.ASP_006
                psie = (-0.169 + 0.041 * Ustar - 0.144 * lambdaEq)
                psii = (0.072 + 0.012 * Ustar - 0.023 * lambdaEq)
            Case E_TIPO_PONTE.ASP_007
                psie = (-0.137 + 0.071 * Ustar + 0.355 * lambdaEq)
                psii = (0.084 + 0.053 * Ustar + 0.481 * lambdaEq)
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Re-entrant corners without a pillar (ARI_008 to ARI_011), with the same structure as
    ''' GetValore_ASP but its own coefficients. ARI_010 divides by lambdaEq, while the other kinds
    ''' multiply by it. The method returns 0, and results come back in psie and psii.
    ''' </summary>
    Public Shared Function GetValore_ARI(ByVal tipo As E_TIPO_PONTE, ByVal lambdaEq As Double, ByVal Upar As Double, ByRef psie As Double, ByRef psii As Double) As Double
        Select Case tipo
            ' Example with Upar = 0.3 and lambdaEq = 0.5: psie = -0.07 + 0.0762 - 0.0425 = -0.0363
            ' and psii = -0.222 + 0.2049 - 0.101 = -0.1181.
            Case E_TIPO_PONTE.ARI_008
                psie = (-0.07 + 0.254 * Upar - 0.085 * lambdaEq)
                psii = (-0.222 + 0.683 * Upar - 0.202 * lambdaEq)
            Case E_TIPO_PONTE.ARI_009
                psie = (0.043 + 0.129 * Upar + 0.132 * lambdaEq)
                psii = (-0.094 - 0.121 * Upar + 0.038 * lambdaEq)
            Case E_TIPO_PONTE.ARI_010
                psie = (0.11 + 0.078 * Upar - 0.013 / lambdaEq)
                psii = (-0.157 - 0.104 * Upar - 0.01 / lambdaEq)
            ' Example for ARI_011 with Upar = 1.0 and lambdaEq = 0.5: psie = 0.238 - 0.061 + 0.13
            ' = 0.307 and psii = -0.004 + 0.365 - 1.0815 = -0.7205.
            Case E_TIPO_PONTE.ARI_011
                psie = (0.238 - 0.061 * Upar + 0.26 * lambdaEq)
                psii = (-0.004 + 0.365 * Upar - 2.163 * lambdaEq)
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Re-entrant corners with a pillar (ARI_001 to ARI_007), computed from Ustar and lambdaEq. As
    ''' in the other formula methods, only a matching kind writes psie and psii, and the return
    ''' value is 0.
    ''' </summary>
    Public Shared Function GetValore_ARI2(ByVal tipo As E_TIPO_PONTE, ByVal lambdaEq As Double, ByVal Ustar As Double, ByVal LPar As Double, ByRef psie As Double, ByRef psii As Double) As Double
        Select Case tipo
            ' Example with Ustar = 8 and lambdaEq = 0.5: psie = 0.064 + 0.264 + 0.4875 = 0.8155
            ' and psii = -0.326 + 0.44 + 0.462 = 0.576.
            Case E_TIPO_PONTE.ARI_001
                psie = (0.064 + 0.033 * Ustar + 0.975 * lambdaEq)
                psii = (-0.326 + 0.055 * Ustar + 0.924 * lambdaEq)
            Case E_TIPO_PONTE.ARI_002
                psie = (0.095 + 0.006 * Ustar - 0.017 * lambdaEq)
                psii = (-0.296 + 0.027 * Ustar - 0.068 * lambdaEq)
            Case E_TIPO_PONTE.ARI_003
                psie = (0.175 + 0.021 * Ustar + 0.703 * lambdaEq)
                psii = (-0.216 + 0.042 * Ustar + 0.652 * lambdaEq)
            Case E_TIPO_PONTE.ARI_004
                psie = (0.515 - 0.047 * Ustar + 0.223 * lambdaEq)
                psii = (0.24 - 0.019 * Ustar - 0.936 * lambdaEq)

            ' ARI_005 divides by lambdaEq in both outputs. Example with Ustar = 1.0 and lambdaEq =
            ' 0.5: psie = -0.052 + 0.389 - 0.086 = 0.251 and psii = -0.076 + 0.046 - 0.04 = -0.07.
            Case E_TIPO_PONTE.ARI_005
                psie = (-0.052 + 0.389 * Ustar - 0.043 / lambdaEq)
                psii = (-0.076 + 0.046 * Ustar - 0.02 / lambdaEq)
            Case E_TIPO_PONTE.ARI_006
                psie = (0.078 + 0.015 * Ustar - 0.019 * lambdaEq)
                psii = (-0.163 + 0.044 * Ustar - 0.14 * lambdaEq)
            Case E_TIPO_PONTE.ARI_007
                psie = (0.159 + Ustar + 0.502 * lambdaEq)
                psii = (-0.117 + 0.074 * Ustar + 0.377 * lambdaEq)
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Wall-to-flat-roof kinds, and each branch draws on a different input set. COP_001 to COP_003,
    ''' COP_005 to COP_007 and COP_009 use Ustar with mostly 1/lambdaeq terms. COP_004, COP_008,
    ''' COP_010 to COP_012 and COP_014 to COP_016 use lpar with lambdaeq. COP_013 uses Ustar with
    ''' lambdaeq, and COP_017 and COP_018 use Ustar with lpar. Valida_COP checks the same inputs per
    ''' kind. The method returns 0.
    ''' </summary>
    Public Shared Function GetValore_COP(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeq As Double, ByVal Ustar As Double, ByVal lpar As Double, ByRef psie As Double, ByRef psii As Double) As Double
        Select Case tipo
            ' In COP_001, psie divides by lambdaeq while psii multiplies by it. Example with Ustar
            ' = 6 and lambdaeq = 0.5: psie = 1.11 - 0.948 + 0.154 = 0.316 and psii = 1.258 - 0.342
            ' + 0.0735 = 0.9895.
            Case E_TIPO_PONTE.COP_001
                psie = (1.11 - 0.158 * Ustar + 0.077 / lambdaeq)
                psii = (1.258 - 0.057 * Ustar + 0.147 * lambdaeq)
            Case E_TIPO_PONTE.COP_002
                psie = (0.847 - 0.186 * Ustar + 0.173 / lambdaeq)
                psii = (1.136 - 0.086 * Ustar + 0.075 / lambdaeq)
            Case E_TIPO_PONTE.COP_003
                psie = (1.029 - 0.168 * Ustar + 0.111 / lambdaeq)
                psii = (1.317 - 0.068 * Ustar + 0.014 / lambdaeq)
            ' Example for COP_004 with lpar = 0.3 and lambdaeq = 0.5: psie = 0.789 - 0.5577 -
            ' 0.2615 = -0.0302 and psii = 1.034 - 0.0672 + 0.0135 = 0.9803.
            Case E_TIPO_PONTE.COP_004
                psie = (0.789 - 1.859 * lpar - 0.523 * lambdaeq)
                psii = (1.034 - 0.224 * lpar + 0.027 * lambdaeq)

            Case E_TIPO_PONTE.COP_005
                psie = (0.429 - 0.05 * Ustar + 0.018 / lambdaeq)
                ' Only Ustar enters this psii, so for COP_005 lambdaeq affects psie alone.
                psii = (-0.041 * Ustar + 0.785)
            Case E_TIPO_PONTE.COP_006
                psie = (0.292 - 0.057 * Ustar + 0.053 / lambdaeq)
                psii = (0.645 - 0.046 * Ustar + 0.03 / lambdaeq)
            Case E_TIPO_PONTE.COP_007
                psie = (0.387 - 0.054 * Ustar + 0.035 / lambdaeq)
                psii = (0.741 - 0.044 * Ustar + 0.013 / lambdaeq)
            Case E_TIPO_PONTE.COP_008
                psie = (0.219 - 0.249 * lpar - 0.75 * lambdaeq)
                psii = (0.664 - 0.561 * lpar - 0.016 * lambdaeq)

            ' Example for COP_009 with Ustar = 1.2 (within its 1.08 to 1.62 limits) and lambdaeq =
            ' 0.5: psie = -0.36 - 0.0636 - 0.046 = -0.4696 and psii = 0.242 - 0.336 + 0.016 =
            ' -0.078.
            Case E_TIPO_PONTE.COP_009
                psie = (-0.36 - 0.053 * Ustar - 0.023 / lambdaeq)
                psii = (0.242 - 0.28 * Ustar + 0.008 / lambdaeq)
            ' Example for COP_010 with lpar = 0.3 and lambdaeq = 0.5: psie = 0.473 - 0.546 +
            ' 0.1755 = 0.1025.
            Case E_TIPO_PONTE.COP_010
                psie = (0.473 - 1.82 * lpar + 0.351 * lambdaeq)
                psii = (0.685 - 0.441 * lpar + 0.407 * lambdaeq)
            Case E_TIPO_PONTE.COP_011
                psie = (-0.728 - 0.438 * lpar + 0.328 * lambdaeq)
                psii = (-0.198 + 0.215 * lpar + 0.468 * lambdaeq)
            Case E_TIPO_PONTE.COP_012
                psie = (0.858 - 2.491 * lpar + 0.269 * lambdaeq)
                psii = (1.07 - 1.112 * lpar + 0.325 * lambdaeq)
            Case E_TIPO_PONTE.COP_013
                psie = (0.434 - 0.044 * Ustar + 0.053 * lambdaeq)
                psii = (0.676 - 0.034 * Ustar + 0.173 * lambdaeq)
            Case E_TIPO_PONTE.COP_014
                psie = (0.514 - 1.52 * lpar + 0.223 * lambdaeq)
                psii = (0.726 - 0.141 * lpar + 0.28 * lambdaeq)
            Case E_TIPO_PONTE.COP_015
                psie = (-0.512 - 0.027 * lpar + 0.292 * lambdaeq)
                psii = (-0.23 + 0.107 * lpar + 0.367 * lambdaeq)
            Case E_TIPO_PONTE.COP_016
                psie = (0.774 - 2.034 * lpar - 0.449 * lambdaeq)
                psii = (1.136 - 1.177 * lpar + 0.101 * lambdaeq)
            ' COP_017 and COP_018 combine Ustar and lpar, with no lambdaeq term. Example for
            ' COP_017 with Ustar = 6 and lpar = 0.4: psie = 0.918 + 0.012 - 1.0936 = -0.1636 and
            ' psii = 1.18 - 0.048 - 0.488 = 0.644.
            Case E_TIPO_PONTE.COP_017
                psie = (0.918 + 0.002 * Ustar - 2.734 * lpar)
                psii = (1.18 - 0.008 * Ustar - 1.22 * lpar)
            Case E_TIPO_PONTE.COP_018
                psie = (0.366 - 0.012 * Ustar - 0.635 * lpar)
                psii = (0.716 - 0.025 * Ustar - 0.321 * lpar)
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Wall-with-slab kinds. SOL_001 and SOL_003 use Ustar with lambdaeq, SOL_002 uses Ustar with
    ''' 1/lambdaeq, and SOL_004 uses Ltr with lambdaeq. SOL_005 uses Upar, Ltr and 1/lambdaeq, and
    ''' SOL_006 and SOL_007 use Ustar with 1/lambdaeq. The method returns 0.
    ''' </summary>
    Public Shared Function GetValore_SOL(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeq As Double, ByVal Ustar As Double, ByVal Upar As Double, ByVal Ltr As Double, ByRef psie As Double, ByRef psii As Double) As Double
        Select Case tipo
            Case E_TIPO_PONTE.SOL_001
                psie = (1.761 - 0.038 * Ustar - 1.295 * lambdaeq)
                psii = (2.068 - 0.056 * Ustar - 1.329 * lambdaeq)
            Case E_TIPO_PONTE.SOL_002
                psie = (0.934 - 0.037 * Ustar + 0.018 / lambdaeq)
                psii = (1.215 - 0.056 * Ustar + 0.025 / lambdaeq)
            Case E_TIPO_PONTE.SOL_003
                psie = (1.612 - 0.039 * Ustar - 1.16 * lambdaeq)
                psii = (1.919 - 0.057 * Ustar - 1.194 * lambdaeq)
            ' Example for SOL_004 with Ltr = 0.3 and lambdaeq = 0.5: psie = 0.9 - 0.147 - 0.263 =
            ' 0.49 and psii = 1.322 - 0.4371 + 0.058 = 0.9429.
            Case E_TIPO_PONTE.SOL_004
                psie = (0.9 - 0.49 * Ltr - 0.526 * lambdaeq)
                psii = (1.322 - 1.457 * Ltr + 0.116 * lambdaeq)
            ' Expanding the psii formula shows it always equals psie plus Ltr*Upar. Example with
            ' Upar = 0.3, Ltr = 0.3 and lambdaeq = 0.5: psie = -0.042 + 0.0267 + 0.034 = 0.0187
            ' and psii = 0.1087, which differ by exactly 0.09.
            Case E_TIPO_PONTE.SOL_005
                psie = (-0.042 + 0.089 * Upar + 0.017 / lambdaeq)
                psii = (-0.042 + (Ltr + 0.089) * Upar + 0.017 / lambdaeq)
            ' Example for SOL_006 with Ustar = 1.2 and lambdaeq = 0.5: psie = 0.112 + 0.5136 -
            ' 0.254 = 0.3716 and psii = -0.29 + 1.218 - 0.438 = 0.49.
            Case E_TIPO_PONTE.SOL_006
                psie = (0.112 + 0.428 * Ustar - 0.127 / lambdaeq)
                psii = (-0.29 + 1.015 * Ustar - 0.219 / lambdaeq)
            Case E_TIPO_PONTE.SOL_007
                psie = (0.326 + 0.288 * Ustar - 0.119 / lambdaeq)
                psii = (-0.076 + 0.875 * Ustar - 0.211 / lambdaeq)
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Outer wall meeting inner wall. psie is 0 for PIN_001, PIN_003 and PIN_004, and every psii
    ''' includes Lpin*Upar, so Lpin reaches only psii. PIN_002 is the only kind whose psie is
    ''' non-zero and the only one that uses lambdaeq. The method returns 0.
    ''' </summary>
    Public Shared Function GetValore_PIN(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeq As Double, ByVal Lpin As Double, ByVal Upar As Double, ByRef psie As Double, ByRef psii As Double) As Double
        Select Case tipo
            Case E_TIPO_PONTE.PIN_001
                psie = (0)
                psii = (Lpin * Upar)
            ' For PIN_002, psii always equals psie plus Lpin*Upar. Example with Lpin = 0.1, Upar =
            ' 0.3 and lambdaeq = 0.5: psie = 0.0315 + 0.0785 = 0.11 and psii = 0.0615 + 0.0785 =
            ' 0.14.
            Case E_TIPO_PONTE.PIN_002
                psie = (0.105 * Upar + 0.157 * lambdaeq)
                psii = ((Lpin + 0.105) * Upar + 0.157 * lambdaeq)
            Case E_TIPO_PONTE.PIN_003
                psie = (0)
                psii = ((Lpin + 0.03) * Upar)
            Case E_TIPO_PONTE.PIN_004
                psie = (0)
                psii = (Lpin * Upar)
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Balcony kinds. BAL_001, BAL_003, BAL_006 and BAL_007 depend on UStar only, and BAL_002 adds
    ''' a 1/lambdaeq term. BAL_004 uses Ltr and lambdaeq instead of UStar, and Valida_BAL
    ''' correspondingly checks lpar rather than Ustar for it. The method returns 0.
    ''' </summary>
    Public Shared Function GetValore_BAL(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeq As Double, ByVal Ltr As Double, ByVal UStar As Double, ByRef psie As Double, ByRef psii As Double) As Double
        Select Case tipo
            ' Example with UStar = 8: psie = 0.985 - 0.32 = 0.665 and psii = 1.28 - 0.488 = 0.792.
            Case E_TIPO_PONTE.BAL_001
                psie = (0.985 - 0.04 * UStar)
                psii = (1.28 - 0.061 * UStar)
            Case E_TIPO_PONTE.BAL_002
                psie = (0.938 - 0.045 * UStar + 0.016 / lambdaeq)
                psii = (1.238 - 0.069 * UStar + 0.027 / lambdaeq)
            Case E_TIPO_PONTE.BAL_003
                psie = (1.016 - 0.043 * UStar)
                psii = (1.31 - 0.065 * UStar)
            ' Example for BAL_004 with Ltr = 0.3 and lambdaeq = 0.5: psie = 0.803 - 0.1038 -
            ' 0.2595 = 0.4397 and psii = 1.225 - 0.3936 + 0.0565 = 0.8879.
            Case E_TIPO_PONTE.BAL_004
                psie = (0.803 - 0.346 * Ltr - 0.519 * lambdaeq)
                psii = (1.225 - 1.312 * Ltr + 0.113 * lambdaeq)
            Case E_TIPO_PONTE.BAL_005
                psie = (0.683 - 0.069 * UStar + 0.074 * lambdaeq)
                psii = (0.941 - 0.133 * UStar + 0.063 * lambdaeq)
            Case E_TIPO_PONTE.BAL_006
                psie = (0.305 + 0.007 * UStar)
                psii = (0.554 - 0.056 * UStar)
            Case E_TIPO_PONTE.BAL_007
                psie = (0.317 + 0.005 * UStar)
                psii = (0.566 - 0.058 * UStar)
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Valley and ridge kinds: both outputs are the product UStar*d, with opposite signs. The three
    ''' COM cases compute the same thing, so the insulation variant does not change the result. The
    ''' three DIS cases mirror the signs. Example for COM with UStar = 0.3 and d = 0.2: psie = 0.06
    ''' and psii = -0.06.
    ''' </summary>
    Public Shared Function GetValore_COM_DIS(ByVal tipo As E_TIPO_PONTE, ByVal d As Double, ByVal UStar As Double, ByRef psie As Double, ByRef psii As Double) As Double
        Select Case tipo
            Case E_TIPO_PONTE.COM_001
                psie = (UStar * d)
                psii = (-UStar * d)
            Case E_TIPO_PONTE.COM_002
                psie = (UStar * d)
                psii = (-UStar * d)
            Case E_TIPO_PONTE.COM_003
                psie = (UStar * d)
                psii = (-UStar * d)

            ' DIS cases swap the signs. With UStar = 0.3 and d = 0.2, psie = -0.06 and psii =
            ' 0.06, the exact mirror of the COM result.
            Case E_TIPO_PONTE.DIS_001
                psie = (-UStar * d)
                psii = (UStar * d)
            Case E_TIPO_PONTE.DIS_002
                psie = (-UStar * d)
                psii = (UStar * d)
            Case E_TIPO_PONTE.DIS_003
                psie = (-UStar * d)
                psii = (UStar * d)
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Window-to-wall kinds. Many branches compute two endpoint values, psi1 and psi2, and then
    ''' interpolate linearly on Utel, writing the same result to psie and psii. The others use a
    ''' single formula in Upar and lambdaEq. psi1 and psi2 come back to the caller as well, and the
    ''' function's own value stays at the Double default of 0.
    ''' </summary>
    Public Shared Function GetValore_SER(ByVal tipo As E_TIPO_PONTE, ByVal Utel As Double, ByVal Upar As Double, ByVal lambdaEq As Double, ByVal Ltel As Double, ByVal Liso As Double, ByRef psie As Double, ByRef psii As Double, ByRef psi1 As Double, ByRef psi2 As Double) As Double
        On Error Resume Next
        ' psi1 and psi2 are cleared first, so single-formula kinds (SER_002, SER_003, SER_008 to
        ' SER_012) and kinds outside the SER family return 0 for both rather than whatever the
        ' caller passed in. psie and psii get no such reset.
        psi1 = 0
        psi2 = 0

        'Select Case
        Select Case tipo
            ' Example with Upar = 0.3 and lambdaEq = 0.5: psi1 = 0.083 - 0.0924 + 0.2665 = 0.2571
            ' and psi2 = 0.101 - 0.0843 + 0.312 = 0.3287. At Utel = 3.7 the factor is 0.5, so psie
            ' = 0.5*0.0716 + 0.2571 = 0.2929.
            Case E_TIPO_PONTE.SER_001
                psi1 = 0.083 - 0.308 * Upar + 0.533 * lambdaEq
                psi2 = 0.101 - 0.281 * Upar + 0.624 * lambdaEq
                ' The factor (Utel - 1.9) / 3.6 is 0 at Utel = 1.9 and 1 at Utel = 5.5, the bounds
                ' Valida_SER checks, so the result moves linearly from psi1 to psi2 across that
                ' range. Values outside the range extrapolate along the same line: Utel = 7.3
                ' gives a factor of 1.5.
                psie = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
                psii = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
            ' SER_002, SER_003 and SER_008 to SER_012 use one formula without Utel, and
            ' accordingly Valida_SER sets no Utel limit for them.
            Case E_TIPO_PONTE.SER_002
                psie = (0.08 - 0.273 * Upar + 0.409 * lambdaEq)
                psii = (0.08 - 0.273 * Upar + 0.409 * lambdaEq)
            Case E_TIPO_PONTE.SER_003
                psie = (0.043 - 0.063 * Upar + 0.146 * lambdaEq)
                psii = (0.043 - 0.063 * Upar + 0.146 * lambdaEq)
            Case E_TIPO_PONTE.SER_004
                psi1 = 0
                ' The test is inclusive, so Liso equal to Ltel already takes the first branch.
                ' That gives psi2 = 0, and with psi1 = 0, psie = psii = 0 for any Utel. Otherwise,
                ' with lambdaEq = 0.5, psi2 = 0.118, and at Utel = 5.5 psie = 0.118.
                If Liso >= Ltel Then
                    psi2 = 0
                Else
                    psi2 = 0.156 * lambdaEq + 0.04
                End If

                psie = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
                psii = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1

            ' psi2 - psi1 is the constant 0.078, so the Utel term adds 0.078 times the factor
            ' whatever Upar and lambdaEq are. SER_017 behaves the same way with a difference of
            ' 0.06.
            Case E_TIPO_PONTE.SER_005
                psi1 = 0.801 + 0.191 * Upar + 0.076 * lambdaEq
                psi2 = 0.879 + 0.191 * Upar + 0.076 * lambdaEq
                psie = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
                psii = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
            ' psi1 and psi2 carry opposite signs on lambdaEq, so the spread psi2 - psi1 = 0.036 +
            ' 0.002*Upar + 0.758*lambdaEq grows with lambdaEq.
            Case E_TIPO_PONTE.SER_006
                psi1 = 0.049 - 0.101 * Upar - 0.359 * lambdaEq
                psi2 = 0.085 - 0.099 * Upar + 0.399 * lambdaEq
                psie = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
                psii = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1

            Case E_TIPO_PONTE.SER_007
                ' psi1 is fixed at 0.03, and psi2 depends on whether Liso reaches Ltel. With Liso
                ' >= Ltel, the result runs from 0.03 at Utel = 1.9 to 0.04 at 5.5. Otherwise, with
                ' lambdaEq = 0.5, psi2 = 0.137.
                psi1 = 0.03
                If Liso >= Ltel Then
                    psi2 = 0.04
                Else
                    psi2 = 0.168 * lambdaEq + 0.053
                End If
                psie = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
                psii = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
            Case E_TIPO_PONTE.SER_008
                psie = (0.227 - 0.681 * Upar + 0.833 * lambdaEq)
                psii = (0.227 - 0.681 * Upar + 0.833 * lambdaEq)
            Case E_TIPO_PONTE.SER_009
                psie = (0.103 - 0.065 * Upar + 0.176 * lambdaEq)
                psii = (0.103 - 0.065 * Upar + 0.176 * lambdaEq)
            Case E_TIPO_PONTE.SER_010
                psie = (0.226 - 0.587 * Upar + 0.497 * lambdaEq)
                psii = (0.226 - 0.587 * Upar + 0.497 * lambdaEq)
            Case E_TIPO_PONTE.SER_011
                psie = (1.047 - 0.094 * Upar + 0.171 * lambdaEq)
                psii = (1.047 - 0.094 * Upar + 0.171 * lambdaEq)
            Case E_TIPO_PONTE.SER_012
                psie = (-0.018 + 0.285 * Upar + 1.422 * lambdaEq)
                psii = (-0.018 + 0.285 * Upar + 1.422 * lambdaEq)
            Case E_TIPO_PONTE.SER_013
                psi1 = 0.234 - 0.701 * Upar + 0.914 * lambdaEq
                psi2 = 0.29 - 0.698 * Upar + 0.951 * lambdaEq
                psie = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
                psii = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1

            Case E_TIPO_PONTE.SER_014
                psi1 = 0.12 - 0.092 * Upar + 0.167 * lambdaEq
                psi2 = 0.169 - 0.105 * Upar + 0.319 * lambdaEq
                psie = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
                psii = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
            Case E_TIPO_PONTE.SER_015
                ' Algebraically this is the same interpolation with psi1 = 0.03 and psi2 = 0.06:
                ' 0.03 at Utel = 1.9, 0.06 at Utel = 5.5. Upar and lambdaEq do not enter it, and
                ' psi1 and psi2 stay 0.
                psie = 0.03 * ((Utel - 1.9) / 3.6 + 1)
                psii = 0.03 * ((Utel - 1.9) / 3.6 + 1)
            Case E_TIPO_PONTE.SER_016
                psi1 = 0.227 - 0.598 * Upar + 0.621 * lambdaEq
                psi2 = 0.278 - 0.58 * Upar + 0.668 * lambdaEq
                psie = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
                psii = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
            Case E_TIPO_PONTE.SER_017
                psi1 = 0.928 - 0.293 * Upar + 0.311 * lambdaEq
                psi2 = 0.988 - 0.293 * Upar + 0.311 * lambdaEq
                psie = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
                psii = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
            Case E_TIPO_PONTE.SER_018
                ' Here psi2 is 0.07 below psi1, so the result falls as Utel rises, ending at psi1
                ' - 0.07 when Utel = 5.5.
                psi1 = 0.211 - 0.229 * Upar + 0.645 * lambdaEq
                psi2 = 0.141 - 0.229 * Upar + 0.645 * lambdaEq
                psie = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
                psii = ((Utel - 1.9) / 3.6) * (psi2 - psi1) + psi1
        End Select
    End Function

#End Region

#Region "Validazione valori"

    ''' <summary>
    ''' Checks the inputs of GetValore_PIL against per-kind limits. All three flags start True, and
    ''' only a matching case may clear them, so PIL_007, PIL_008 and any non-PIL kind come back
    ''' valid with an empty message. The result is the And of the three flags, and Errore collects
    ''' one line per failing input.
    ''' </summary>
    Public Shared Function Valida_PIL(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeqv As Double, ByVal Ustar As Double, ByVal Spil As Double, ByRef Errore As String) As Boolean
        On Error Resume Next
        Dim bValida_Ustar As Boolean = True, bValida_Spil As Boolean = True, bValida_lambdaeqv As Boolean = True
        Dim sErrUstar As String = String.Empty, sErrLpil As String = String.Empty, sErrlambdaeqv As String = String.Empty
        ' Errore is reset first, so a message from an earlier call never survives into this one.
        Errore = ""
        'Select Case
        Select Case tipo
            ' PIL_001 to PIL_003 share one set of limits. The sErr strings are only shown to the
            ' user and are never evaluated, and Spil appears in them under the label Lpil.
            Case E_TIPO_PONTE.PIL_001, E_TIPO_PONTE.PIL_002, E_TIPO_PONTE.PIL_003
                bValida_Ustar = (5.29 <= Ustar And Ustar <= 12.14)
                bValida_Spil = (0.3 <= Spil And Spil <= 0.5)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.29 <= Ustar And Ustar <= 12.14)"
                sErrLpil = "(0.3 <= Lpil And Lpil <= 0.5)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.PIL_004
                bValida_Ustar = (1.59 <= Ustar And Ustar <= 5.24)
                bValida_Spil = (0.3 <= Spil And Spil <= 0.5)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(1.59 <= Ustar And Ustar <= 5.24)"
                sErrLpil = "(0.3 <= Lpil And Lpil <= 0.5)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.PIL_005, E_TIPO_PONTE.PIL_006
                bValida_Ustar = (1.1 <= Ustar And Ustar <= 3.4)
                bValida_Spil = (0.3 <= Spil And Spil <= 0.5)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(1.1 <= Ustar And Ustar <= 3.4)"
                sErrLpil = "(0.3 <= Lpil And Lpil <= 0.5)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.PIL_007, E_TIPO_PONTE.PIL_008
        End Select
        ' Example: Ustar = 4 fails for PIL_001 (below 5.29) while Spil = 0.4 and lambdaeqv = 0.5
        ' pass, so the result is False and Errore holds only the Ustar line.
        Valida_PIL = bValida_Ustar And bValida_Spil And bValida_lambdaeqv
        If Not bValida_Ustar Then Errore = "Ustar* fuori dai limiti " & sErrUstar
        ' Each later message is appended behind a vbCrLf. If Ustar passed, the text would begin
        ' with a line break, which the StartsWith check below removes.
        If Not bValida_Spil Then Errore = Errore & vbCrLf & "Spessore del pilastro Lpil fuori dai limiti " & sErrLpil
        If Not bValida_lambdaeqv Then Errore = Errore & vbCrLf & "λeqv fuori dai limiti " & sErrlambdaeqv
        ' vbCrLf is two characters, carriage return and line feed, so Substring(2) drops exactly
        ' the leading break. Example: if only λeqv fails, Errore is vbCrLf followed by the λeqv
        ' message, and it becomes the bare message.
        If Errore.StartsWith(vbCrLf) Then Errore = Errore.Substring(2)
    End Function

    ''' <summary>
    ''' Limits for the projecting corners without a pillar. The Upar range depends on the kind, from
    ''' 0.14 to 0.58 for ASP_008 up to 0.47 to 2.09 for ASP_011, while lambdaeqv is always checked
    ''' against 0.23 to 0.81. Kinds outside ASP_008 to ASP_011 leave every flag True and Errore
    ''' empty.
    ''' </summary>
    Public Shared Function Valida_ASP(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeqv As Double, ByVal Upar As Double, ByRef Errore As String) As Boolean
        Dim bValidaUpar As Boolean = True, bValidaLpar As Boolean = True, bValida_lambdaeqv As Boolean = True
        Dim sErrUpar As String = String.Empty, sErrLpar As String = String.Empty, sErrlambdaeqv As String = String.Empty
        Errore = ""
        Select Case tipo
            Case E_TIPO_PONTE.ASP_008
                bValidaUpar = (0.14 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUpar = "(0.14 <= Upar And Upar <= 0.58)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ASP_009
                bValidaUpar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUpar = "(0.17 <= Upar And Upar <= 0.58)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ASP_010
                bValidaUpar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUpar = "(0.17 <= Upar And Upar <= 0.58)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ASP_011
                bValidaUpar = (0.47 <= Upar And Upar <= 2.09)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUpar = "(0.47 <= Upar And Upar <= 2.09)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
        End Select
        Valida_ASP = bValidaUpar And bValidaLpar
        ' The Upar line is assigned rather than appended because it is the first possible message,
        ' so Errore can start only with it or with the line break added below.
        If Not bValidaUpar Then Errore = "Upar fuori dai limiti " & sErrUpar
        If Not bValida_lambdaeqv Then Errore = Errore & vbCrLf & "λeqv fuori dai limiti " & sErrlambdaeqv
        If Errore.StartsWith(vbCrLf) Then Errore = Errore.Substring(2)
    End Function

    ''' <summary>
    ''' Same structure as Valida_ASP for ARI_008 to ARI_011. The Upar lower bounds are swapped
    ''' relative to the projecting corners: 0.17 for ARI_008 and 0.14 for ARI_009.
    ''' </summary>
    Public Shared Function Valida_ARI(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeqv As Double, ByVal Upar As Double, ByRef Errore As String) As Boolean
        Dim bValidaUpar As Boolean = True, bValidaLpar As Boolean = True, bValida_lambdaeqv As Boolean = True
        Dim sErrUpar As String = String.Empty, sErrlambdaeqv As String = String.Empty
        Errore = ""
        Select Case tipo
            Case E_TIPO_PONTE.ARI_008
                bValidaUpar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUpar = "(0.17 <= Upar And Upar <= 0.58)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ARI_009
                bValidaUpar = (0.14 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUpar = "(0.14 <= Upar And Upar <= 0.58)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ARI_010
                bValidaUpar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUpar = "(0.17 <= Upar And Upar <= 0.58)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ARI_011
                bValidaUpar = (0.47 <= Upar And Upar <= 2.09)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUpar = "(0.47 <= Upar And Upar <= 2.09)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
        End Select
        Valida_ARI = bValidaUpar And bValidaLpar
        If Not bValidaUpar Then Errore = "Upar fuori dai limiti " & sErrUpar
        If Not bValida_lambdaeqv Then Errore = Errore & vbCrLf & "λeqv fuori dai limiti " & sErrlambdaeqv
        If Errore.StartsWith(vbCrLf) Then Errore = Errore.Substring(2)
    End Function

    ''' <summary>
    ''' Limits for ASP_001 to ASP_007. The Ustar bounds narrow from 4.44 to 10.9 for the first three
    ''' kinds down to 0.31 to 2.51 for ASP_006. ASP_005 is the only kind that checks Lpar and the
    ''' only one that leaves lambdaeqv unchecked, in line with its GetValore_ASP2 formula.
    ''' </summary>
    Public Shared Function Valida_ASP2(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeqv As Double, ByVal Ustar As Double, ByVal Lpar As Double, ByRef Errore As String) As Boolean
        Dim bValidaUstar As Boolean = True, bValidaLpar As Boolean = True, bValida_lambdaeqv As Boolean = True
        Dim sErrUstar As String = String.Empty, sErrLpar As String = String.Empty, sErrlambdaeqv As String = String.Empty
        Errore = ""
        Select Case tipo
            Case E_TIPO_PONTE.ASP_001
                bValidaUstar = (4.44 <= Ustar And Ustar <= 10.9)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(4.44 <= Ustar And Ustar <= 10.9)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ASP_002
                bValidaUstar = (4.44 <= Ustar And Ustar <= 10.9)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(4.44 <= Ustar And Ustar <= 10.9)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ASP_003
                bValidaUstar = (4.44 <= Ustar And Ustar <= 10.9)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(4.44 <= Ustar And Ustar <= 10.9)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ASP_004
                bValidaUstar = (1.5 <= Ustar And Ustar <= 4.5)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(1.5 <= Ustar And Ustar <= 4.5)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            ' The ASP_005 limits, 0.76 to 1.18 for Ustar and 0.3 to 0.65 for Lpar, are the ranges
            ' in which the ASP_005 formula in GetValore_ASP2 is accepted.
            Case E_TIPO_PONTE.ASP_005
                bValidaUstar = (0.76 <= Ustar And Ustar <= 1.18)
                bValidaLpar = (0.3 <= Lpar And Lpar <= 0.65)
                sErrUstar = "(0.76 <= Ustar And Ustar <= 1.18)"
                sErrLpar = "(0.3 <= Lpar And Lpar <= 0.65)"
            Case E_TIPO_PONTE.ASP_006
                bValidaUstar = (0.31 <= Ustar And Ustar <= 2.51)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(0.31 <= Ustar And Ustar <= 2.51)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ASP_007
                bValidaUstar = (0.77 <= Ustar And Ustar <= 2.51)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(0.77 <= Ustar And Ustar <= 2.51)"
                sErrlambdaeqv = "(0.23 <= lambdaeqv And lambdaeqv <= 0.81)"
        End Select
        Valida_ASP2 = bValidaUstar And bValidaLpar
        If Not bValidaUstar Then Errore = "U* fuori dai limiti " & sErrUstar
        ' The Lpar and λeqv lines are appended after the U* line, each behind a line break. The
        ' final StartsWith check trims the break when the U* check passed.
        If Not bValidaLpar Then Errore = Errore & vbCrLf & "Lpar fuori dai limiti " & sErrLpar
        If Not bValida_lambdaeqv Then Errore = Errore & vbCrLf & "λeqv fuori dai limiti " & sErrlambdaeqv
        If Errore.StartsWith(vbCrLf) Then Errore = Errore.Substring(2)
    End Function

    ''' <summary>
    ''' Limits for ARI_001 to ARI_007. Unlike Valida_ASP2, ARI_005 checks lambdaeqv, and no kind
    ''' here sets an Lpar limit, so bValidaLpar stays True. ARI_006 accepts Ustar up to 1.51.
    ''' </summary>
    Public Shared Function Valida_ARI2(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeqv As Double, ByVal Ustar As Double, ByVal Lpar As Double, ByRef Errore As String) As Boolean
        Dim bValidaUstar As Boolean = True, bValidaLpar As Boolean = True, bValida_lambdaeqv As Boolean = True
        Dim sErrUstar As String = String.Empty, sErrLpar As String = String.Empty, sErrlambdaeqv As String = String.Empty
        Errore = ""
        Select Case tipo
            Case E_TIPO_PONTE.ARI_001
                bValidaUstar = (4.4 <= Ustar And Ustar <= 10.9)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(4.4 <= Ustar And Ustar <= 10.9)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ARI_002
                bValidaUstar = (4.4 <= Ustar And Ustar <= 10.9)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(4.4 <= Ustar And Ustar <= 10.9)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ARI_003
                bValidaUstar = (4.4 <= Ustar And Ustar <= 10.9)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(4.4 <= Ustar And Ustar <= 10.9)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ARI_004
                bValidaUstar = (1.5 <= Ustar And Ustar <= 4.5)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(1.5 <= Ustar And Ustar <= 4.5)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ARI_005
                bValidaUstar = (0.76 <= Ustar And Ustar <= 1.18)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(0.76 <= Ustar And Ustar <= 1.18)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ARI_006
                bValidaUstar = (0.31 <= Ustar And Ustar <= 1.51)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(0.31 <= Ustar And Ustar <= 1.51)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.ARI_007
                bValidaUstar = (0.77 <= Ustar And Ustar <= 2.51)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(0.77 <= Ustar And Ustar <= 2.51)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
        End Select
        Valida_ARI2 = bValidaUstar And bValidaLpar
        If Not bValidaUstar Then Errore = "U* fuori dai limiti " & sErrUstar
        If Not bValidaLpar Then Errore = "Lpar fuori dai limiti " & sErrLpar
        If Not bValida_lambdaeqv Then Errore = Errore & vbCrLf & "λeqv fuori dai limiti " & sErrlambdaeqv
        If Errore.StartsWith(vbCrLf) Then Errore = Errore.Substring(2)
    End Function

    ''' <summary>
    ''' Checks the inputs each COP formula uses. Ustar is checked for COP_001 to COP_003, COP_005 to
    ''' COP_007, COP_009 and COP_013. lpar is checked for COP_004, COP_008, COP_010 to COP_012 and
    ''' COP_014 to COP_016. COP_017 and COP_018 check both and skip lambdaeqv, which every other
    ''' kind checks.
    ''' </summary>
    Public Shared Function Valida_COP(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeqv As Double, ByVal Ustar As Double, ByVal lpar As Double, ByRef Errore As String) As Boolean
        Dim bValidaUstar As Boolean = True, bValidaLpar As Boolean = True, bValida_lambdaeqv As Boolean = True
        Dim sErrUstar As String = String.Empty, sErrLpar As String = String.Empty, sErrlambdaeqv As String = String.Empty
        Errore = ""
        Select Case tipo
            Case E_TIPO_PONTE.COP_001
                bValidaUstar = (5.3 <= Ustar And Ustar <= 12.1)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.3 <= Ustar And Ustar <= 12.1)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_002
                bValidaUstar = (5.3 <= Ustar And Ustar <= 12.1)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.3 <= Ustar And Ustar <= 12.1)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_003
                bValidaUstar = (5.3 <= Ustar And Ustar <= 12.1)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.3 <= Ustar And Ustar <= 12.1)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_004
                ' lpar limits come in two sets: 0.25 to 0.45 for COP_004, COP_008 and COP_016, and
                ' 0.3 to 0.6 for COP_010 to COP_012, COP_014, COP_015, COP_017 and COP_018.
                bValidaLpar = (0.25 <= lpar And lpar <= 0.45)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrLpar = "(0.25 <= lpar And lpar <= 0.45)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_005
                bValidaUstar = (5.3 <= Ustar And Ustar <= 12.1)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.3 <= Ustar And Ustar <= 12.1)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_006
                bValidaUstar = (5.3 <= Ustar And Ustar <= 12.1)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.3 <= Ustar And Ustar <= 12.1)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_007
                bValidaUstar = (5.3 <= Ustar And Ustar <= 12.1)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.3 <= Ustar And Ustar <= 12.1)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_008
                bValidaLpar = (0.25 <= lpar And lpar <= 0.45)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrLpar = "(0.25 <= lpar And lpar <= 0.45)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_009
                ' COP_009 takes a much narrower Ustar range, 1.08 to 1.62, than the 5.3 to 12.1 of
                ' the other Ustar-based COP kinds.
                bValidaUstar = (1.08 <= Ustar And Ustar <= 1.62)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(1.08 <= Ustar And Ustar <= 1.62)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_010
                bValidaLpar = (0.3 <= lpar And lpar <= 0.6)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrLpar = "(0.3 <= lpar And lpar <= 0.6)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_011
                bValidaLpar = (0.3 <= lpar And lpar <= 0.6)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrLpar = "(0.3 <= lpar And lpar <= 0.6)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_012
                bValidaLpar = (0.3 <= lpar And lpar <= 0.6)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrLpar = "(0.3 <= lpar And lpar <= 0.6)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_013
                bValidaUstar = (5.3 <= Ustar And Ustar <= 12.1)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.3 <= Ustar And Ustar <= 12.1)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_014
                bValidaLpar = (0.3 <= lpar And lpar <= 0.6)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrLpar = "(0.3 <= lpar And lpar <= 0.6)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_015
                bValidaLpar = (0.3 <= lpar And lpar <= 0.6)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrLpar = "(0.3 <= lpar And lpar <= 0.6)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_016
                bValidaLpar = (0.25 <= lpar And lpar <= 0.45)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrLpar = "(0.25 <= lpar And lpar <= 0.45)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.COP_017
                bValidaUstar = (5.3 <= Ustar And Ustar <= 12.1)
                bValidaLpar = (0.3 <= lpar And lpar <= 0.6)
                sErrUstar = "(5.3 <= Ustar And Ustar <= 12.1)"
                sErrLpar = "(0.3 <= lpar And lpar <= 0.6)"
            Case E_TIPO_PONTE.COP_018
                bValidaUstar = (5.3 <= Ustar And Ustar <= 12.1)
                bValidaLpar = (0.3 <= lpar And lpar <= 0.6)
                sErrUstar = "(5.3 <= Ustar And Ustar <= 12.1)"
                sErrLpar = "(0.3 <= lpar And lpar <= 0.6)"
        End Select
        Valida_COP = bValidaUstar And bValidaLpar
        If Not bValidaUstar Then Errore = "U* fuori dai limiti " & sErrUstar
        If Not bValidaLpar Then Errore = Errore & vbCrLf & "lparave fuori dai limiti " & sErrLpar
        If Not bValida_lambdaeqv Then Errore = Errore & vbCrLf & "λeqv fuori dai limiti " & sErrlambdaeqv
        If Errore.StartsWith(vbCrLf) Then Errore = Errore.Substring(2)
    End Function

    ''' <summary>
    ''' Limits for the slab kinds. Ustar must lie between 5.75 and 14.49 for SOL_001 to SOL_004,
    ''' between 1.08 and 1.62 for SOL_006 and SOL_007, and between 0.17 and 0.58 for SOL_005.
    ''' lambdaeqv is checked for all seven.
    ''' </summary>
    Public Shared Function Valida_SOL(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeqv As Double, ByVal Ustar As Double, ByVal ltr As Double, ByRef Errore As String) As Boolean
        Dim bValidaUstar As Boolean = True, bValidaLpar As Boolean = True, bValida_lambdaeqv As Boolean = True
        Dim sErrUstar As String = String.Empty, sErrLpar As String = String.Empty, sErrlambdaeqv As String = String.Empty
        Errore = ""
        Select Case tipo
            Case E_TIPO_PONTE.SOL_001
                bValidaUstar = (5.75 <= Ustar And Ustar <= 14.49)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.75 <= Ustar And Ustar <= 14.49)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.SOL_002
                bValidaUstar = (5.75 <= Ustar And Ustar <= 14.49)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.75 <= Ustar And Ustar <= 14.49)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.SOL_003
                bValidaUstar = (5.75 <= Ustar And Ustar <= 14.49)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.75 <= Ustar And Ustar <= 14.49)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.SOL_004
                bValidaUstar = (5.75 <= Ustar And Ustar <= 14.49)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrLpar = "(0.25 <= lpar <= 0.45)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.SOL_005
                bValidaUstar = (0.17 <= Ustar And Ustar <= 0.58)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(0.17 <= Upar And Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.SOL_006
                bValidaUstar = (1.08 <= Ustar And Ustar <= 1.62)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(1.08 <= Ustar And Ustar <= 1.62)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.SOL_007
                bValidaUstar = (1.08 <= Ustar And Ustar <= 1.62)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(1.08 <= Ustar And Ustar <= 1.62)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
        End Select
        Valida_SOL = bValidaUstar And bValidaLpar
        If Not bValidaUstar Then
            ' For SOL_005 the value passed as Ustar is reported under the Upar label, matching
            ' GetValore_SOL, whose SOL_005 formulas use Upar. Every other failing kind reports U*.
            If tipo = E_TIPO_PONTE.SOL_005 Then
                Errore = "Upar fuori dai limiti " & sErrUstar
            Else
                Errore = "U* fuori dai limiti " & sErrUstar
            End If
        End If
        If Not bValidaLpar Then Errore = "Lpar fuori dai limiti " & sErrLpar
        If Not bValida_lambdaeqv Then Errore = Errore & vbCrLf & "λeqv fuori dai limiti " & sErrlambdaeqv
        If Errore.StartsWith(vbCrLf) Then Errore = Errore.Substring(2)
    End Function

    ''' <summary>
    ''' Only the Ustar argument is bounded, with messages labelled Upar: 0.17 to 0.58 for PIN_001 to
    ''' PIN_003 and 0.47 to 2.09 for PIN_004. PIN_002 alone also checks lambdaeqv, and it is the
    ''' only PIN formula in GetValore_PIN that uses it.
    ''' </summary>
    Public Shared Function Valida_PIN(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeqv As Double, ByVal Ustar As Double, ByVal ltr As Double, ByRef Errore As String) As Boolean
        Dim bValidaUstar As Boolean = True, bValidaLpar As Boolean = True, bValida_lambdaeqv As Boolean = True
        Dim sErrUstar As String = String.Empty, sErrlambdaeqv As String = String.Empty
        Errore = ""
        Select Case tipo
            Case E_TIPO_PONTE.PIN_001
                bValidaUstar = (0.17 <= Ustar And Ustar <= 0.58)
                sErrUstar = "(0.17 <= Upar And Upar <= 0.58)"
            Case E_TIPO_PONTE.PIN_002
                bValidaUstar = (0.17 <= Ustar And Ustar <= 0.58)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(0.17 <= Upar And Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.PIN_003
                bValidaUstar = (0.17 <= Ustar And Ustar <= 0.58)
                sErrUstar = "(0.17 <= Upar And Upar <= 0.58)"
            Case E_TIPO_PONTE.PIN_004
                bValidaUstar = (0.47 <= Ustar And Ustar <= 2.09)
                sErrUstar = "(0.47 <= Upar And Upar <= 2.09)"
        End Select
        Valida_PIN = bValidaUstar And bValidaLpar
        If Not bValidaUstar Then Errore = "Upar fuori dai limiti " & sErrUstar
        If Not bValida_lambdaeqv Then Errore = Errore & vbCrLf & "λeqv fuori dai limiti " & sErrlambdaeqv
        If Errore.StartsWith(vbCrLf) Then Errore = Errore.Substring(2)
    End Function

    ''' <summary>
    ''' BAL_001 to BAL_003 accept Ustar from 5.28 to 12.14, and BAL_005 to BAL_007 accept 1.1 to
    ''' 3.4. BAL_004 checks lpar from 0.25 to 0.45 instead of Ustar, matching its Ltr-based formula.
    ''' lambdaeqv is checked for all seven kinds.
    ''' </summary>
    Public Shared Function Valida_BAL(ByVal tipo As E_TIPO_PONTE, ByVal lambdaeqv As Double, ByVal Ustar As Double, ByVal lpar As Double, ByRef Errore As String) As Boolean
        Dim bValidaUstar As Boolean = True, bValidaLpar As Boolean = True, bValida_lambdaeqv As Boolean = True
        Dim sErrUstar As String = String.Empty, sErrLpar As String = String.Empty, sErrlambdaeqv As String = String.Empty
        Errore = ""
        Select Case tipo
            Case E_TIPO_PONTE.BAL_001
                bValidaUstar = (5.28 <= Ustar And Ustar <= 12.14)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.28 <= Ustar And Ustar <= 12.14)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.BAL_002
                bValidaUstar = (5.28 <= Ustar And Ustar <= 12.14)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.28 <= Ustar And Ustar <= 12.14)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.BAL_003
                bValidaUstar = (5.28 <= Ustar And Ustar <= 12.14)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(5.28 <= Ustar And Ustar <= 12.14)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.BAL_004
                bValidaLpar = (0.25 <= lpar And lpar <= 0.45)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrLpar = "(0.25 <= lpar And lpar <= 0.45)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.BAL_005
                bValidaUstar = (1.1 <= Ustar And Ustar <= 3.4)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(1.1 <= Ustar And Ustar <= 3.4)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.BAL_006
                bValidaUstar = (1.1 <= Ustar And Ustar <= 3.4)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(1.1 <= Ustar And Ustar <= 3.4)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
            Case E_TIPO_PONTE.BAL_007
                bValidaUstar = (1.1 <= Ustar And Ustar <= 3.4)
                bValida_lambdaeqv = (lambdaeqv >= 0.23 And lambdaeqv <= 0.81)
                sErrUstar = "(1.1 <= Ustar And Ustar <= 3.4)"
                sErrlambdaeqv = "(lambdaeqv >= 0.23 And lambdaeqv <= 0.81)"
        End Select
        Valida_BAL = bValidaUstar And bValidaLpar
        If Not bValidaUstar Then Errore = "U* fuori dai limiti " & sErrUstar
        If Not bValidaLpar Then Errore = "Lpar fuori dai limiti " & sErrLpar
        If Not bValida_lambdaeqv Then Errore = Errore & vbCrLf & "λeqv fuori dai limiti " & sErrlambdaeqv
        If Errore.StartsWith(vbCrLf) Then Errore = Errore.Substring(2)
    End Function

    ''' <summary>
    ''' Only the angle is checked, the same way for every COM and DIS kind. An alfa beyond 30 in
    ''' either direction fails, while exactly 30 or -30 passes because the test is strictly greater.
    ''' Example: alfa = -31 gives Math.Abs of 31, so Errore gets the message and the function
    ''' returns False.
    ''' </summary>
    Public Shared Function Valida_COM_DIS(ByVal tipo As E_TIPO_PONTE, ByVal alfa As Double, ByRef Errore As String) As Boolean
        Errore = ""
        If Math.Abs(alfa) > 30 Then Errore = "Angolo alfa maggiore di 30°"
        ' Validity is defined by the message being empty, so there is no separate flag to keep in
        ' step with it.
        Return Errore = ""
    End Function

    ''' <summary>
    ''' Bounds per window kind. Utel must lie between 1.9 and 5.5 for the kinds GetValore_SER
    ''' interpolates on Utel. Upar must lie between 0.17 and 0.58 for most kinds, but between 0.47
    ''' and 2.09 for SER_006, SER_012 and SER_018. lambdaEq must lie between 0.23 and 0.81 for every
    ''' SER kind. SER_015 skips Upar because its formula has none.
    ''' </summary>
    Public Shared Function Valida_SER(ByVal tipo As E_TIPO_PONTE, ByVal lambdaEq As Double, ByVal Utel As Double, ByVal Upar As Double, ByRef Errore As String) As Boolean
        Dim bValida_Utel As Boolean = True, bValida_Upar As Boolean = True, bValida_lambdaeqv As Boolean = True, bValida_manuale As Boolean = True
        Dim sErrUtel As String = String.Empty, sErrUpar As String = String.Empty, sErrlambdaeqv As String = String.Empty, sErrMan As String = String.Empty
        Errore = ""
        'Select Case
        Select Case tipo
            Case E_TIPO_PONTE.SER_001
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_002
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_003
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_004
                ' SER_004 and SER_007 are also checked on Utel because their result comes from the
                ' same Utel interpolation. Their psi2 additionally depends on Liso and Ltel, which
                ' this method does not receive.
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_005
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_006
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_Upar = (0.47 <= Upar And Upar <= 2.09)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrUpar = "(0.47 <= Upar <= 2.09)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_007
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_008
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_009
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_010
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_011
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_012
                bValida_Upar = (0.47 <= Upar And Upar <= 2.09)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUpar = "(0.47 <= Upar <= 2.09)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_013
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_014
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_015
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_016
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_017
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_Upar = (0.17 <= Upar And Upar <= 0.58)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrUpar = "(0.17 <= Upar <= 0.58)"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
            Case E_TIPO_PONTE.SER_018
                bValida_Utel = (1.9 <= Utel And Utel <= 5.5)
                bValida_Upar = (0.47 <= Upar And Upar <= 2.09)
                bValida_lambdaeqv = (lambdaEq >= 0.23 And lambdaEq <= 0.81)
                sErrUtel = "(1.9 <= Utel <= 5.5)"
                sErrUpar = "(0.47 <= Upar <= 2.09"
                sErrlambdaeqv = "(lambdaEq >= 0.23 And lambdaEq <= 0.81)"
        End Select
        ' A kind outside SER_001 to SER_018 leaves every flag True, so the result is True and
        ' Errore stays empty.
        Valida_SER = bValida_Utel And bValida_Upar And bValida_lambdaeqv And bValida_manuale
        If Not bValida_Utel Then Errore = "Utel fuori dai limiti " & sErrUtel
        ' The Upar and λeqv lines are appended behind vbCrLf, while the Utel line is assigned
        ' because it always comes first. The trim below removes a leading break when Utel passed.
        If Not bValida_Upar Then Errore = Errore & vbCrLf & "Upar fuori dai limiti " & sErrUpar
        If Not bValida_lambdaeqv Then Errore = Errore & vbCrLf & "λeqv fuori dai limiti " & sErrlambdaeqv
        If Not bValida_manuale Then Errore = Errore & vbCrLf & " " & sErrMan
        If Errore.StartsWith(vbCrLf) Then Errore = Errore.Substring(2)
    End Function
#End Region

End Class
End Namespace
