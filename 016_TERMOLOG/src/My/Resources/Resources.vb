' Exposes the assembly's embedded localized texts and images as read-only properties of a module
' in My.Resources. Each property passes one fixed key to a single ResourceManager that is created
' on first use for the base name "TERMOLOG.IG.Resources" in this same assembly. Every lookup also
' passes the module-wide resourceCulture, so one assignment to Culture changes what all later
' lookups return. Text properties return GetString's result directly, while image properties fetch
' an Object with GetObject and cast it to System.Drawing.Bitmap. No call order is required:
' whichever accessor runs first creates the manager, and Culture can be set before or between
' lookups.
Namespace My.Resources
	''' <summary>
	''' DebuggerNonUserCode makes the debugger step over these accessors instead of into them, and
	''' HideModuleName lets callers write My.Resources.Area rather than naming the module as well.
	''' </summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
	Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
	Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
	Friend Module Resources

		''' <summary>
		''' Holds the manager once the ResourceManager getter has built it; it stays Nothing until
		''' the first property read, and because it is a module field it is shared by every caller
		''' and thread.
		''' </summary>
		Private resourceMan As Global.System.Resources.ResourceManager

		''' <summary>
		''' Culture passed to every lookup; while it is Nothing, ResourceManager resolves each key
		''' against the calling thread's CurrentUICulture, so different threads can get different
		''' languages until this is set.
		''' </summary>
		Private resourceCulture As Global.System.Globalization.CultureInfo

		'/// <summary>
		'///   Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
		'/// </summary>
		<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
		Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
			Get
				' ReferenceEquals checks the cached field directly for Nothing, so the manager is
				' built at most once while the field stays set; every property below reaches its
				' data only through this getter.
				If Object.ReferenceEquals(resourceMan, Nothing) Then
					' The base name has to match the manifest name of the embedded .resources
					' data. If no neutral resources exist under it, the constructor still
					' succeeds, but the first GetString or GetObject call throws
					' MissingManifestResourceException.
					Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TERMOLOG.IG.Resources", GetType(Resources).Assembly)
					' The new instance is built in a local and only then stored, so the field goes
					' from Nothing to a finished manager in a single assignment.
					resourceMan = temp
				End If
				' On later calls this returns the cached instance, which keeps loaded resource
				' sets and satellite assemblies reused rather than reopened for each property.
				Return resourceMan
			End Get
		End Property

		'/// <summary>
		'///   Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
		'///   risorse eseguite la ricerca utilizzando questa classe di risorse fortemente tipizzata.
		'/// </summary>
		<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
		Friend Property Culture() As Global.System.Globalization.CultureInfo
			Get
				' Returns Nothing until a caller assigns a culture, which means "use the thread's
				' CurrentUICulture", not "use the neutral resources".
				Return resourceCulture
			End Get
			Set(ByVal value As Global.System.Globalization.CultureInfo)
				' No validation is done: assigning Nothing restores per-thread CurrentUICulture
				' lookups, and any culture without a satellite falls back to its parent culture
				' and then to the neutral resources. For example, "it-IT" tries it-IT, then it,
				' then neutral, and the first set that contains the key wins.
				resourceCulture = value
			End Set
		End Property

		''' <summary>
		''' Text accessors pass their own name as the key. GetString returns Nothing when no culture
		''' in the fallback chain has the key, and throws InvalidOperationException when the stored
		''' value is not a string.
		''' </summary>
		Friend ReadOnly Property _1_clicca_un_punto_di_riferime() As String
			Get
				Return ResourceManager.GetString("_1_clicca_un_punto_di_riferime", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image accessors fetch an untyped object and cast it. A missing key makes obj Nothing,
		''' and the cast then returns Nothing instead of throwing.
		''' </summary>
		Friend ReadOnly Property _13_finestra() As System.Drawing.Bitmap
			Get
				' GetObject uses the same culture fallback as GetString, so a culture-specific
				' image can replace the neutral one for this key.
				Dim obj As Object = ResourceManager.GetObject("_13_finestra", resourceCulture)
				' CType raises InvalidCastException if the entry exists but holds something other
				' than a Bitmap, such as a string or an icon.
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' This key and the other three arrow keys differ only after "_16_freccia_". Each one is
		''' looked up on its own, so a missing entry makes only that one accessor return Nothing.
		''' </summary>
		Friend ReadOnly Property _16_freccia_d() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("_16_freccia_d", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The key has to match character for character; the default lookup is case-sensitive and
		''' does no partial or prefix matching.
		''' </summary>
		Friend ReadOnly Property _16_freccia_giu() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("_16_freccia_giu", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Same cast path as the other arrow images, so the caller gets a Bitmap or Nothing, never
		''' a different image type.
		''' </summary>
		Friend ReadOnly Property _16_freccia_su() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("_16_freccia_su", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Last of the four arrow keys; they sit together only because the member order sorts their
		''' keys, and position in the module has no effect on lookup.
		''' </summary>
		Friend ReadOnly Property _16_freccia_sx() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("_16_freccia_sx", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The key starts with an underscore and a digit exactly like the property name, so
		''' renaming the property without renaming the stored entry would make it return Nothing.
		''' </summary>
		Friend ReadOnly Property _2_poi_clicca_un_punto_da_alli() As String
			Get
				Return ResourceManager.GetString("_2_poi_clicca_un_punto_da_alli", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Keys with a leading underscore are ordinary names to ResourceManager; the underscore is
		''' part of the string that must exist in the resource data.
		''' </summary>
		Friend ReadOnly Property _alla_posizione_n() As String
			Get
				Return ResourceManager.GetString("_alla_posizione_n", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Differs from the next key by a single letter ("associata" against "associato"). Because
		''' matching is exact, the two are separate entries that can hold different translations.
		''' </summary>
		Friend ReadOnly Property _associata_al_serramento() As String
			Get
				Return ResourceManager.GetString("_associata_al_serramento", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the previous key; neither falls back to the other when missing.
		''' </summary>
		Friend ReadOnly Property _associato_al_serramento() As String
			Get
				Return ResourceManager.GetString("_associato_al_serramento", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "_Carico" and "_carico0" below differ in letter case and in the trailing digit. With the
		''' default case-sensitive comparison they are two independent entries.
		''' </summary>
		Friend ReadOnly Property _Carico() As String
			Get
				Return ResourceManager.GetString("_Carico", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The trailing "0" is part of the key and carries no numeric meaning for ResourceManager;
		''' it is simply a different name.
		''' </summary>
		Friend ReadOnly Property _carico0() As String
			Get
				Return ResourceManager.GetString("_carico0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The key contains an accented "à", which must be stored with the same character in the
		''' resource file. A plain "a" would not match and the accessor would return Nothing.
		''' </summary>
		Friend ReadOnly Property _del_nome_della_unità_immobili() As String
			Get
				Return ResourceManager.GetString("_del_nome_della_unità_immobili", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Leading-underscore variant; a separate accessor without the underscore would read a
		''' different entry.
		''' </summary>
		Friend ReadOnly Property _Dimensioni() As String
			Get
				Return ResourceManager.GetString("_Dimensioni", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Short keys like this are still full keys: "_elementi" does not match
		''' "_elemento_non_in_archivio" or any other key that begins with the same letters.
		''' </summary>
		Friend ReadOnly Property _elementi() As String
			Get
				Return ResourceManager.GetString("_elementi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Looked up with the shared culture like every other text, so the language returned
		''' depends on Culture or, if that is Nothing, on the calling thread.
		''' </summary>
		Friend ReadOnly Property _elemento_non_in_archivio() As String
			Get
				Return ResourceManager.GetString("_elemento_non_in_archivio", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The sibling keys "_ha_un_area_nulla" and "_ha_una_lunghezza_nulla" are independent; a
		''' missing one returns Nothing rather than its neighbour's text.
		''' </summary>
		Friend ReadOnly Property _ha_un_area_nulla() As String
			Get
				Return ResourceManager.GetString("_ha_un_area_nulla", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Any translated version of this key lives in a satellite assembly for that culture; if
		''' none exists, the neutral value embedded in this assembly is returned.
		''' </summary>
		Friend ReadOnly Property _ha_una_lunghezza_nulla() As String
			Get
				Return ResourceManager.GetString("_ha_una_lunghezza_nulla", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Differs from Il_ponte_termico further down only by the leading underscore, so the two
		''' properties read separate entries.
		''' </summary>
		Friend ReadOnly Property _Il_ponte_termico() As String
			Get
				Return ResourceManager.GetString("_Il_ponte_termico", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The accented "è" in the key must match the stored key exactly for the lookup to succeed.
		''' </summary>
		Friend ReadOnly Property _l_area_del_locale_non_è_defin() As String
			Get
				Return ResourceManager.GetString("_l_area_del_locale_non_è_defin", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "_magg", "_maggior" and "_Maggiorazione" are three separate keys; GetString never
		''' shortens or extends a key to find a near match.
		''' </summary>
		Friend ReadOnly Property _magg() As String
			Get
				Return ResourceManager.GetString("_magg", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Middle of the three related keys; an empty stored value comes back as an empty string,
		''' not Nothing.
		''' </summary>
		Friend ReadOnly Property _maggior() As String
			Get
				Return ResourceManager.GetString("_maggior", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The capital "M" distinguishes this key from the two lowercase ones above under the
		''' case-sensitive lookup.
		''' </summary>
		Friend ReadOnly Property _Maggiorazione() As String
			Get
				Return ResourceManager.GetString("_Maggiorazione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è"; the same exact-character rule applies as for the other accented keys.
		''' </summary>
		Friend ReadOnly Property _non_è_associato_a_nessun_loca() As String
			Get
				Return ResourceManager.GetString("_non_è_associato_a_nessun_loca", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' If the resource data holds a non-string value under this key, GetString throws
		''' InvalidOperationException rather than returning Nothing.
		''' </summary>
		Friend ReadOnly Property _non_ho_trovato_nessuna_polili() As String
			Get
				Return ResourceManager.GetString("_non_ho_trovato_nessuna_polili", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The key ends in an accented "à"; Proprietà_Alt_H further down is a different key that
		''' merely shares this start.
		''' </summary>
		Friend ReadOnly Property _Proprietà() As String
			Get
				Return ResourceManager.GetString("_Proprietà", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Read fresh through the manager on each call, so a Culture change takes effect on the
		''' very next read.
		''' </summary>
		Friend ReadOnly Property _riconoscimento_in_corso() As String
			Get
				Return ResourceManager.GetString("_riconoscimento_in_corso", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Plain text key resolved through the same fallback chain as every other text accessor.
		''' </summary>
		Friend ReadOnly Property _Spessore() As String
			Get
				Return ResourceManager.GetString("_Spessore", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Lowercase counterpart of STRUTTURA_NON_ASSOCIATA; letter case makes them two separate
		''' entries.
		''' </summary>
		Friend ReadOnly Property _struttura_non_associata() As String
			Get
				Return ResourceManager.GetString("_struttura_non_associata", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Nothing is cached in the module itself: each read calls GetString, and any caching is
		''' done inside ResourceManager.
		''' </summary>
		Friend ReadOnly Property _struttura_protetta_da_modific() As String
			Get
				Return ResourceManager.GetString("_struttura_protetta_da_modific", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Last of the leading-underscore keys in this sorted run; later members use keys without
		''' it.
		''' </summary>
		Friend ReadOnly Property _Trasmittanza() As String
			Get
				Return ResourceManager.GetString("_Trasmittanza", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' From here on, keys without a leading underscore follow, in the same case-insensitive
		''' alphabetical order.
		''' </summary>
		Friend ReadOnly Property Abbandonare_le_modifiche() As String
			Get
				Return ResourceManager.GetString("Abbandonare_le_modifiche", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Each call returns whatever string the matching resource set holds for the effective
		''' culture at the moment of the call.
		''' </summary>
		Friend ReadOnly Property Adesso_procedo_con_l_installaz() As String
			Get
				Return ResourceManager.GetString("Adesso_procedo_con_l_installaz", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case key; the default lookup would not find it under "Aggetto_orizzontale" or any
		''' other casing.
		''' </summary>
		Friend ReadOnly Property AGGETTO_ORIZZONTALE() As String
			Get
				Return ResourceManager.GetString("AGGETTO_ORIZZONTALE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Pairs with the key above; the two are independent entries that differ only in the final
		''' word.
		''' </summary>
		Friend ReadOnly Property AGGETTO_VERTICALE() As String
			Get
				Return ResourceManager.GetString("AGGETTO_VERTICALE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Aggiorna" and "AGGIORNA0" below are separate keys, because both the letter case and the
		''' trailing digit differ.
		''' </summary>
		Friend ReadOnly Property Aggiorna() As String
			Get
				Return ResourceManager.GetString("Aggiorna", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Three keys begin with "Aggiorna_l_elenco_", and each is matched as a whole string.
		''' </summary>
		Friend ReadOnly Property Aggiorna_l_elenco_ad_albero() As String
			Get
				Return ResourceManager.GetString("Aggiorna_l_elenco_ad_albero", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Resolved with the culture passed in, never with a culture stored inside the
		''' ResourceManager.
		''' </summary>
		Friend ReadOnly Property Aggiorna_l_elenco_dei_layers() As String
			Get
				Return ResourceManager.GetString("Aggiorna_l_elenco_dei_layers", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Keys have to be valid resource names, which allows truncated endings like "strutt".
		''' </summary>
		Friend ReadOnly Property Aggiorna_l_elenco_delle_strutt() As String
			Get
				Return ResourceManager.GetString("Aggiorna_l_elenco_delle_strutt", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The upper-case form with a trailing "0" keeps this entry separate from "Aggiorna" above.
		''' </summary>
		Friend ReadOnly Property AGGIORNA0() As String
			Get
				Return ResourceManager.GetString("AGGIORNA0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Returns Nothing if the key is absent from every resource set in the fallback chain, so
		''' callers that display it directly should expect that case.
		''' </summary>
		Friend ReadOnly Property Aiuto_immediato() As String
			Get
				Return ResourceManager.GetString("Aiuto_immediato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and the next differ only in their final letter ("_a" against "_r"), and each is
		''' its own entry.
		''' </summary>
		Friend ReadOnly Property Al_termine_dell_importazione_a() As String
			Get
				Return ResourceManager.GetString("Al_termine_dell_importazione_a", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above; a missing entry here does not fall back to it.
		''' </summary>
		Friend ReadOnly Property Al_termine_dell_importazione_r() As String
			Get
				Return ResourceManager.GetString("Al_termine_dell_importazione_r", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Text accessors share one manager, so a failure to find the neutral resources shows up on
		''' whichever accessor is read first.
		''' </summary>
		Friend ReadOnly Property Alcune_strutture_sono_state_sc() As String
			Get
				Return ResourceManager.GetString("Alcune_strutture_sono_state_sc", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The next key extends this one with "_e". Exact matching keeps them separate, so the
		''' shorter key never returns the longer entry's text.
		''' </summary>
		Friend ReadOnly Property Alcuni_layer_sono_invisibili() As String
			Get
				Return ResourceManager.GetString("Alcuni_layer_sono_invisibili", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The longer of the two related keys; it is looked up independently.
		''' </summary>
		Friend ReadOnly Property Alcuni_layer_sono_invisibili_e() As String
			Get
				Return ResourceManager.GetString("Alcuni_layer_sono_invisibili_e", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Same fallback rules as the other layer texts: specific culture, then parent culture,
		''' then neutral.
		''' </summary>
		Friend ReadOnly Property Alcuni_layer_sono_protetti() As String
			Get
				Return ResourceManager.GetString("Alcuni_layer_sono_protetti", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The next key adds "_ri" to this one; both must exist on their own in the resource data.
		''' </summary>
		Friend ReadOnly Property Allinea_il_livello_corrente() As String
			Get
				Return ResourceManager.GetString("Allinea_il_livello_corrente", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' A separate entry from the shorter key above, even though the names share most of their
		''' characters.
		''' </summary>
		Friend ReadOnly Property Allinea_il_livello_corrente_ri() As String
			Get
				Return ResourceManager.GetString("Allinea_il_livello_corrente_ri", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Read on demand; nothing is loaded until the property is accessed.
		''' </summary>
		Friend ReadOnly Property Allinea_lo_sfondo_con_le_strut() As String
			Get
				Return ResourceManager.GetString("Allinea_lo_sfondo_con_le_strut", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Short key, still matched exactly and case-sensitively.
		''' </summary>
		Friend ReadOnly Property Analisi() As String
			Get
				Return ResourceManager.GetString("Analisi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and the next share the stem "Analizza_" but are distinct entries.
		''' </summary>
		Friend ReadOnly Property Analizza_l_impianto_ed_evidenz() As String
			Get
				Return ResourceManager.GetString("Analizza_l_impianto_ed_evidenz", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above, looked up independently.
		''' </summary>
		Friend ReadOnly Property Analizza_le_strutture_ed_evide() As String
			Get
				Return ResourceManager.GetString("Analizza_le_strutture_ed_evide", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' If a translation exists only for a parent culture (for example "en" but not "en-GB"), a
		''' request for the child culture gets the parent's text.
		''' </summary>
		Friend ReadOnly Property Applica_le_modifiche_all_ogget() As String
			Get
				Return ResourceManager.GetString("Applica_le_modifiche_all_ogget", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image accessor: the cast yields Nothing when the key is absent, so code that assigns the
		''' result to an Image property can end up with no image without any exception.
		''' </summary>
		Friend ReadOnly Property apri_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("apri_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Same untyped fetch and Bitmap cast as every other image member.
		''' </summary>
		Friend ReadOnly Property apriechiudi() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("apriechiudi", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The key text is opaque to ResourceManager; any shortcut notation inside it has no effect
		''' on the lookup.
		''' </summary>
		Friend ReadOnly Property Archivio_Alt_A() As String
			Get
				Return ResourceManager.GetString("Archivio_Alt_A", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' One-word key, still subject to the case-sensitive exact match.
		''' </summary>
		Friend ReadOnly Property Area() As String
			Get
				Return ResourceManager.GetString("Area", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Related keys that share a stem are never substituted for one another when one is
		''' missing.
		''' </summary>
		Friend ReadOnly Property Associa_le_strutture_importate() As String
			Get
				Return ResourceManager.GetString("Associa_le_strutture_importate", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Goes through the same shared manager as all the other text properties.
		''' </summary>
		Friend ReadOnly Property Associo_le_strutture() As String
			Get
				Return ResourceManager.GetString("Associo_le_strutture", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Attenzione" and "Attenzione0" are separate keys; the digit suffix does not index into
		''' the first entry.
		''' </summary>
		Friend ReadOnly Property Attenzione() As String
			Get
				Return ResourceManager.GetString("Attenzione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The accented "è" has to match the stored key exactly.
		''' </summary>
		Friend ReadOnly Property Attenzione_è_necessario_un_col() As String
			Get
				Return ResourceManager.GetString("Attenzione_è_necessario_un_col", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The trailing underscore is part of the key, so a stored key without it would not match.
		''' </summary>
		Friend ReadOnly Property Attenzione_elimino_l_elemento_() As String
			Get
				Return ResourceManager.GetString("Attenzione_elimino_l_elemento_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Exact match required, including the accented "è".
		''' </summary>
		Friend ReadOnly Property Attenzione_lo_spessore_è_sbagl() As String
			Get
				Return ResourceManager.GetString("Attenzione_lo_spessore_è_sbagl", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and the next differ only by the trailing "0", and each reads its own entry.
		''' </summary>
		Friend ReadOnly Property Attenzione_nella_versione_TERM() As String
			Get
				Return ResourceManager.GetString("Attenzione_nella_versione_TERM", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above; no fallback between the two.
		''' </summary>
		Friend ReadOnly Property Attenzione_nella_versione_TERM0() As String
			Get
				Return ResourceManager.GetString("Attenzione_nella_versione_TERM0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Resolved through the culture fallback chain like the other warning texts.
		''' </summary>
		Friend ReadOnly Property Attenzione_non_hai_disegnato_i() As String
			Get
				Return ResourceManager.GetString("Attenzione_non_hai_disegnato_i", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' GetString raises InvalidOperationException if the value stored here is not a string.
		''' </summary>
		Friend ReadOnly Property Attenzione_non_hai_selezionato() As String
			Get
				Return ResourceManager.GetString("Attenzione_non_hai_selezionato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included in the key.
		''' </summary>
		Friend ReadOnly Property Attenzione_puoi_aggiungere_un_() As String
			Get
				Return ResourceManager.GetString("Attenzione_puoi_aggiungere_un_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The digit suffix makes this a separate entry from "Attenzione".
		''' </summary>
		Friend ReadOnly Property Attenzione0() As String
			Get
				Return ResourceManager.GetString("Attenzione0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Six keys begin with "Attiva_disattiva_lo_snap_" and differ only in their endings; each
		''' is looked up on its own.
		''' </summary>
		Friend ReadOnly Property Attiva_disattiva_lo_snap_agli_() As String
			Get
				Return ResourceManager.GetString("Attiva_disattiva_lo_snap_agli_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Second of the six snap keys; a missing one returns Nothing only for this accessor.
		''' </summary>
		Friend ReadOnly Property Attiva_disattiva_lo_snap_al_di() As String
			Get
				Return ResourceManager.GetString("Attiva_disattiva_lo_snap_al_di", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Third snap key, resolved independently.
		''' </summary>
		Friend ReadOnly Property Attiva_disattiva_lo_snap_alla_() As String
			Get
				Return ResourceManager.GetString("Attiva_disattiva_lo_snap_alla_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Fourth snap key; "alle_" and "alla_" are different keys because the strings differ.
		''' </summary>
		Friend ReadOnly Property Attiva_disattiva_lo_snap_alle_() As String
			Get
				Return ResourceManager.GetString("Attiva_disattiva_lo_snap_alle_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Fifth snap key, with the same exact-match rule.
		''' </summary>
		Friend ReadOnly Property Attiva_disattiva_lo_snap_magne() As String
			Get
				Return ResourceManager.GetString("Attiva_disattiva_lo_snap_magne", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Last of the six snap keys.
		''' </summary>
		Friend ReadOnly Property Attiva_disattiva_lo_snap_vicin() As String
			Get
				Return ResourceManager.GetString("Attiva_disattiva_lo_snap_vicin", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Separate key from "BLOCCA_SBLOCCA" below despite the shared words.
		''' </summary>
		Friend ReadOnly Property Blocca_o_sblocca_la_protezione() As String
			Get
				Return ResourceManager.GetString("Blocca_o_sblocca_la_protezione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case key; the default lookup would not match it under any other casing.
		''' </summary>
		Friend ReadOnly Property BLOCCA_SBLOCCA() As String
			Get
				Return ResourceManager.GetString("BLOCCA_SBLOCCA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Short key; "Calcola_lo_scenario_selezionat" below is a different entry.
		''' </summary>
		Friend ReadOnly Property Calcola() As String
			Get
				Return ResourceManager.GetString("Calcola", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Looked up with the module-wide culture, like every sibling.
		''' </summary>
		Friend ReadOnly Property Calcola_lo_scenario_selezionat() As String
			Get
				Return ResourceManager.GetString("Calcola_lo_scenario_selezionat", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Keys can be cut off mid-word; what matters is that the stored key is identical.
		''' </summary>
		Friend ReadOnly Property Calibrazione_del_disegno_di_sf() As String
			Get
				Return ResourceManager.GetString("Calibrazione_del_disegno_di_sf", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and the next share "Centra_" and differ after it; each is an independent entry.
		''' </summary>
		Friend ReadOnly Property Centra_disegno_e_sfondo_nell_o() As String
			Get
				Return ResourceManager.GetString("Centra_disegno_e_sfondo_nell_o", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above; the trailing underscore is part of this key.
		''' </summary>
		Friend ReadOnly Property Centra_il_disegno_e_lo_sfondo_() As String
			Get
				Return ResourceManager.GetString("Centra_il_disegno_e_lo_sfondo_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The "_0_1" suffix is part of the key text; ResourceManager does no formatting on it.
		''' </summary>
		Friend ReadOnly Property CENTRALE_0_1() As String
			Get
				Return ResourceManager.GetString("CENTRALE_0_1", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image fetched and cast like the others; "chiudi_ricerca_trasp" near the end of the
		''' module is a different key.
		''' </summary>
		Friend ReadOnly Property chiudi_ricerca() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("chiudi_ricerca", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Upper-case "CLIC" keys are distinct from the mixed-case "Clic" and "Clicca" keys because
		''' matching is case-sensitive.
		''' </summary>
		Friend ReadOnly Property CLIC_per_eliminare_questo_live() As String
			Get
				Return ResourceManager.GetString("CLIC_per_eliminare_questo_live", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key, "…eleme0" and "…eleme1" are three separate entries that differ only in the
		''' final character.
		''' </summary>
		Friend ReadOnly Property CLIC_per_selezionare_gli_eleme() As String
			Get
				Return ResourceManager.GetString("CLIC_per_selezionare_gli_eleme", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The "0" suffix names a different entry; it is not a position in a list.
		''' </summary>
		Friend ReadOnly Property CLIC_per_selezionare_gli_eleme0() As String
			Get
				Return ResourceManager.GetString("CLIC_per_selezionare_gli_eleme0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The "1" suffix likewise names its own entry.
		''' </summary>
		Friend ReadOnly Property CLIC_per_selezionare_gli_eleme1() As String
			Get
				Return ResourceManager.GetString("CLIC_per_selezionare_gli_eleme1", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Mixed-case "Clic" makes this a different key from the upper-case "CLIC_per_…" ones
		''' above.
		''' </summary>
		Friend ReadOnly Property Clic_per_selezionare_tutti_gli() As String
			Get
				Return ResourceManager.GetString("Clic_per_selezionare_tutti_gli", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "…aggiungi_un_punt" and "…aggiungi_un_vert" below differ only in their final letters.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_aggiungi_un_punt() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_aggiungi_un_punt", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_aggiungi_un_vert() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_aggiungi_un_vert", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and the next share "CLIC_SINISTRO_e_trascina_" and then diverge.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_e_trascina_ESC_p() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_e_trascina_ESC_p", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Looked up on its own; no shared fallback with the key above.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_e_trascina_per_d() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_e_trascina_per_d", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Keys in the "CLIC_SINISTRO_per_definire_" group differ only in their endings.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_i_d() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_i_d", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Another member of the group; each key reads only its own entry.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_il_() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_il_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Exact matching keeps "…l_a" separate from "…la_" below.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_l_a() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_l_a", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The keys "la_", "la_0" through "la_10" appear in ordinal string order, so "la_10" comes
		''' between "la_1" and "la_2". That order is only how the members are listed and has no
		''' effect on lookup.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "0": a separate key from the unsuffixed "la_" entry above.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_0() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "1": its own entry.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_1() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_1", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "10" sorts here as a string ("1" then "0") rather than after "9"; the lookup
		''' itself uses the full key.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_10() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_10", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "2" follows "10" in the string order.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_2() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_2", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "3", looked up independently.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_3() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_3", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "4", looked up independently.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_4() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_4", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "5", its own entry.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_5() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_5", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "6", its own entry.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_6() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_6", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "7", its own entry.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_7() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_7", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "8", its own entry.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_8() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_8", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "9", the last of the group in ordinal order.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_definire_la_9() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_la_9", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included; a stored key without it would not be found.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_inserire_un_() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_inserire_un_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The upper-case "CLI" at the end is part of the key, and case matters.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_misurare_CLI() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_misurare_CLI", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Resolved through the same culture fallback as the rest of the CLIC_SINISTRO group.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_ogni_vertice() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_ogni_vertice", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…primo_vertic0" differ only by the digit suffix.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_primo_vertic() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_primo_vertic", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The suffixed companion of the key above.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_primo_vertic0() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_primo_vertic0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent key in the CLIC_SINISTRO group.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_punto_di_ini() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_punto_di_ini", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore forms part of the key.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_selezionare_() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_selezionare_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Shorter key; no key that merely starts with the same text is found in its place.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_sezion() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_sezion", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Read through the shared manager with the shared culture.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_per_stabilire_la() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_per_stabilire_la", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Exact-match lookup like its siblings.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_posizioni_l_osta() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_posizioni_l_osta", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_su_un_pavimento_() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_su_un_pavimento_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…pe0" below differ only by the suffix digit.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_su_una_parete_pe() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_su_una_parete_pe", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The suffixed companion of the key above.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_su_una_parete_pe0() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_su_una_parete_pe0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included in the key.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_sul_poligono_in_() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_sul_poligono_in_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent key; same fallback rules.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_sul_profilo_del_() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_sul_profilo_del_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent key; Nothing is returned if it is absent everywhere.
		''' </summary>
		Friend ReadOnly Property CLIC_SINISTRO_sul_vertice_da_e() As String
			Get
				Return ResourceManager.GetString("CLIC_SINISTRO_sul_vertice_da_e", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case "CLIC_TRASCINA" is a different key family from "CLIC_SINISTRO".
		''' </summary>
		Friend ReadOnly Property CLIC_TRASCINA_per_assegnare_MA() As String
			Get
				Return ResourceManager.GetString("CLIC_TRASCINA_per_assegnare_MA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Mixed-case "Clicca" keys are distinct from the upper-case "CLIC" keys.
		''' </summary>
		Friend ReadOnly Property Clicca_due_punti_di_cui_conosc() As String
			Get
				Return ResourceManager.GetString("Clicca_due_punti_di_cui_conosc", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Clicca_due_punti_per_definire_() As String
			Get
				Return ResourceManager.GetString("Clicca_due_punti_per_definire_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Clicca_il_punto_da_aggiungere_() As String
			Get
				Return ResourceManager.GetString("Clicca_il_punto_da_aggiungere_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Looked up independently of the similar "CLIC_SINISTRO_sul_vertice_da_e".
		''' </summary>
		Friend ReadOnly Property Clicca_il_vertice_da_eliminare() As String
			Get
				Return ResourceManager.GetString("Clicca_il_vertice_da_eliminare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Exact match required.
		''' </summary>
		Friend ReadOnly Property Clicca_il_vertice_interno_al_t() As String
			Get
				Return ResourceManager.GetString("Clicca_il_vertice_interno_al_t", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Exact match required.
		''' </summary>
		Friend ReadOnly Property Clicca_la_struttura_a_cui_vuoi() As String
			Get
				Return ResourceManager.GetString("Clicca_la_struttura_a_cui_vuoi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Exact match required.
		''' </summary>
		Friend ReadOnly Property Clicca_origine_poi_secondo_pun() As String
			Get
				Return ResourceManager.GetString("Clicca_origine_poi_secondo_pun", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Three "Clicca_per_accendere_" keys differ only in their endings.
		''' </summary>
		Friend ReadOnly Property Clicca_per_accendere_solo_ques() As String
			Get
				Return ResourceManager.GetString("Clicca_per_accendere_solo_ques", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Second of the three, with a trailing underscore in the key.
		''' </summary>
		Friend ReadOnly Property Clicca_per_accendere_spegnere_() As String
			Get
				Return ResourceManager.GetString("Clicca_per_accendere_spegnere_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Third of the three.
		''' </summary>
		Friend ReadOnly Property Clicca_per_accendere_tutti_i_l() As String
			Get
				Return ResourceManager.GetString("Clicca_per_accendere_tutti_i_l", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Clicca_per_aggiungere_un_livel() As String
			Get
				Return ResourceManager.GetString("Clicca_per_aggiungere_un_livel", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Separate key from "Aiuto_immediato" even though the words overlap.
		''' </summary>
		Friend ReadOnly Property Clicca_per_aiuto_immediato() As String
			Get
				Return ResourceManager.GetString("Clicca_per_aiuto_immediato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…disattivar0" differ only by the suffix.
		''' </summary>
		Friend ReadOnly Property Clicca_per_attivare_disattivar() As String
			Get
				Return ResourceManager.GetString("Clicca_per_attivare_disattivar", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The suffixed companion of the key above.
		''' </summary>
		Friend ReadOnly Property Clicca_per_attivare_disattivar0() As String
			Get
				Return ResourceManager.GetString("Clicca_per_attivare_disattivar0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…sbloccare_0" differ only by the trailing "0".
		''' </summary>
		Friend ReadOnly Property Clicca_per_bloccare_sbloccare_() As String
			Get
				Return ResourceManager.GetString("Clicca_per_bloccare_sbloccare_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The suffixed companion of the key above.
		''' </summary>
		Friend ReadOnly Property Clicca_per_bloccare_sbloccare_0() As String
			Get
				Return ResourceManager.GetString("Clicca_per_bloccare_sbloccare_0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Clicca_per_comando_seleziona_t() As String
			Get
				Return ResourceManager.GetString("Clicca_per_comando_seleziona_t", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Clicca_per_disegnare() As String
			Get
				Return ResourceManager.GetString("Clicca_per_disegnare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…panne0" differ only by the suffix digit.
		''' </summary>
		Friend ReadOnly Property Clicca_per_nascondere_il_panne() As String
			Get
				Return ResourceManager.GetString("Clicca_per_nascondere_il_panne", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The suffixed companion of the key above.
		''' </summary>
		Friend ReadOnly Property Clicca_per_nascondere_il_panne0() As String
			Get
				Return ResourceManager.GetString("Clicca_per_nascondere_il_panne0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Clicca_per_rendere_selezionabi() As String
			Get
				Return ResourceManager.GetString("Clicca_per_rendere_selezionabi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Separate key from the upper-case "CLIC_per_selezionare_gli_eleme" ones.
		''' </summary>
		Friend ReadOnly Property Clicca_per_selezionare_gli_ele() As String
			Get
				Return ResourceManager.GetString("Clicca_per_selezionare_gli_ele", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Clicca_per_visualizzare_i_live() As String
			Get
				Return ResourceManager.GetString("Clicca_per_visualizzare_i_live", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…pan0" differ only by the digit.
		''' </summary>
		Friend ReadOnly Property Clicca_per_visualizzare_il_pan() As String
			Get
				Return ResourceManager.GetString("Clicca_per_visualizzare_il_pan", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The suffixed companion of the key above.
		''' </summary>
		Friend ReadOnly Property Clicca_per_visualizzare_il_pan0() As String
			Get
				Return ResourceManager.GetString("Clicca_per_visualizzare_il_pan0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Clicca_per_visualizzare_la_str() As String
			Get
				Return ResourceManager.GetString("Clicca_per_visualizzare_la_str", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Clicca_per_visualizzare_questo() As String
			Get
				Return ResourceManager.GetString("Clicca_per_visualizzare_questo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Clicca_punto_base_e_poi_punto_() As String
			Get
				Return ResourceManager.GetString("Clicca_punto_base_e_poi_punto_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Clicca_punto_di_rotazione_poi_() As String
			Get
				Return ResourceManager.GetString("Clicca_punto_di_rotazione_poi_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Clicca_sulla_parete_a_cui_appa() As String
			Get
				Return ResourceManager.GetString("Clicca_sulla_parete_a_cui_appa", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Clicca_un_punto_dello_sfondo_e() As String
			Get
				Return ResourceManager.GetString("Clicca_un_punto_dello_sfondo_e", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Clicca_un_punto_sul_livello_di() As String
			Get
				Return ResourceManager.GetString("Clicca_un_punto_sul_livello_di", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Abbreviated key; matched exactly as written.
		''' </summary>
		Friend ReadOnly Property Coeff_perdita_local() As String
			Get
				Return ResourceManager.GetString("Coeff_perdita_local", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Collegamento_non_possibile() As String
			Get
				Return ResourceManager.GetString("Collegamento_non_possibile", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Collegato_a() As String
			Get
				Return ResourceManager.GetString("Collegato_a", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case one-word key.
		''' </summary>
		Friend ReadOnly Property COLORE() As String
			Get
				Return ResourceManager.GetString("COLORE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "à" and ends in an underscore; both must match the stored key.
		''' </summary>
		Friend ReadOnly Property Colore_dell_unità_immobiliare_() As String
			Get
				Return ResourceManager.GetString("Colore_dell_unità_immobiliare_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "Colori_utente" differ after the shared "Colori_".
		''' </summary>
		Friend ReadOnly Property Colori_logici() As String
			Get
				Return ResourceManager.GetString("Colori_logici", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Colori_utente() As String
			Get
				Return ResourceManager.GetString("Colori_utente", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Combinazione_salvata() As String
			Get
				Return ResourceManager.GetString("Combinazione_salvata", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Committente() As String
			Get
				Return ResourceManager.GetString("Committente", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Controllo_finale() As String
			Get
				Return ResourceManager.GetString("Controllo_finale", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Copia_creata() As String
			Get
				Return ResourceManager.GetString("Copia_creata", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Correggi_l_edificio_per_ottene() As String
			Get
				Return ResourceManager.GetString("Correggi_l_edificio_per_ottene", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Crea_un_gruppo_di_selezione_a_() As String
			Get
				Return ResourceManager.GetString("Crea_un_gruppo_di_selezione_a_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and the next two share "Crea_un_nuovo_" and differ only in the last word.
		''' </summary>
		Friend ReadOnly Property Crea_un_nuovo_elemento() As String
			Get
				Return ResourceManager.GetString("Crea_un_nuovo_elemento", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Second of the three.
		''' </summary>
		Friend ReadOnly Property Crea_un_nuovo_layer() As String
			Get
				Return ResourceManager.GetString("Crea_un_nuovo_layer", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Third of the three.
		''' </summary>
		Friend ReadOnly Property Crea_un_nuovo_scenario() As String
			Get
				Return ResourceManager.GetString("Crea_un_nuovo_scenario", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Lower-case key; "Demo" or "DEMO" would not match it.
		''' </summary>
		Friend ReadOnly Property demo() As String
			Get
				Return ResourceManager.GetString("demo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Descrizione() As String
			Get
				Return ResourceManager.GetString("Descrizione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Devi_" keys differ in their endings and are looked up separately.
		''' </summary>
		Friend ReadOnly Property Devi_rilasciare_il_locale_su_u() As String
			Get
				Return ResourceManager.GetString("Devi_rilasciare_il_locale_su_u", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Another "Devi_" entry.
		''' </summary>
		Friend ReadOnly Property Devi_scegliere_un_pannello() As String
			Get
				Return ResourceManager.GetString("Devi_scegliere_un_pannello", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Devi_selezionare_due_punti_da_() As String
			Get
				Return ResourceManager.GetString("Devi_selezionare_due_punti_da_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Devi_selezionare_i_ponti_termi() As String
			Get
				Return ResourceManager.GetString("Devi_selezionare_i_ponti_termi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Devi_selezionare_le_finestre_d() As String
			Get
				Return ResourceManager.GetString("Devi_selezionare_le_finestre_d", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Devi_selezionare_le_strutture_() As String
			Get
				Return ResourceManager.GetString("Devi_selezionare_le_strutture_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Separate from "_Dimensioni"; the leading underscore and the suffix both differ.
		''' </summary>
		Friend ReadOnly Property Dimensioni_LxH() As String
			Get
				Return ResourceManager.GetString("Dimensioni_LxH", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Disegna_in_sottofondo_in_color() As String
			Get
				Return ResourceManager.GetString("Disegna_in_sottofondo_in_color", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "Disegna_livello_Superiore" differ in their final word.
		''' </summary>
		Friend ReadOnly Property Disegna_livello_precedente() As String
			Get
				Return ResourceManager.GetString("Disegna_livello_precedente", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The capital "S" is part of the key.
		''' </summary>
		Friend ReadOnly Property Disegna_livello_Superiore() As String
			Get
				Return ResourceManager.GetString("Disegna_livello_Superiore", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Disegna_lo_sfondo() As String
			Get
				Return ResourceManager.GetString("Disegna_lo_sfondo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Six "disp_" keys follow, each a separate lower-case entry.
		''' </summary>
		Friend ReadOnly Property disp_app_altro() As String
			Get
				Return ResourceManager.GetString("disp_app_altro", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Second "disp_" key.
		''' </summary>
		Friend ReadOnly Property disp_app_stesso() As String
			Get
				Return ResourceManager.GetString("disp_app_stesso", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Third "disp_" key.
		''' </summary>
		Friend ReadOnly Property disp_esterno() As String
			Get
				Return ResourceManager.GetString("disp_esterno", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Fourth "disp_" key.
		''' </summary>
		Friend ReadOnly Property disp_interno() As String
			Get
				Return ResourceManager.GetString("disp_interno", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Fifth "disp_" key.
		''' </summary>
		Friend ReadOnly Property disp_terreno() As String
			Get
				Return ResourceManager.GetString("disp_terreno", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Sixth "disp_" key; an odd-looking suffix is used exactly as written.
		''' </summary>
		Friend ReadOnly Property disp_znr() As String
			Get
				Return ResourceManager.GetString("disp_znr", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Separate from "Verso_dispersione" and "La_struttura_disperde_verso_un" despite the
		''' shared words.
		''' </summary>
		Friend ReadOnly Property Disperde_verso() As String
			Get
				Return ResourceManager.GetString("Disperde_verso", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case key, paired with the vertical one below.
		''' </summary>
		Friend ReadOnly Property DISTRIBUZIONE_ORIZZONTALE() As String
			Get
				Return ResourceManager.GetString("DISTRIBUZIONE_ORIZZONTALE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property DISTRIBUZIONE_VERTICALE() As String
			Get
				Return ResourceManager.GetString("DISTRIBUZIONE_VERTICALE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "DOPPIO_CLIC_" keys are independent entries.
		''' </summary>
		Friend ReadOnly Property DOPPIO_CLIC_per_importare_lo_s() As String
			Get
				Return ResourceManager.GetString("DOPPIO_CLIC_per_importare_lo_s", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' A different key from "U_0_DOPPIO_CLIC_per_modificare" further down.
		''' </summary>
		Friend ReadOnly Property DOPPIO_CLIC_per_modificare() As String
			Get
				Return ResourceManager.GetString("DOPPIO_CLIC_per_modificare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Text entry "Duplica"; the image under "duplica_" and the text under "DUPLICA0" are
		''' separate keys of different types.
		''' </summary>
		Friend ReadOnly Property Duplica() As String
			Get
				Return ResourceManager.GetString("Duplica", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The image with the trailing-underscore key. Reading it through GetString would throw,
		''' because it is not a string, which is why this accessor uses GetObject.
		''' </summary>
		Friend ReadOnly Property duplica_() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("duplica_", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Duplica_il_layers_selezionato() As String
			Get
				Return ResourceManager.GetString("Duplica_il_layers_selezionato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Duplica_l_elemento_selezionato() As String
			Get
				Return ResourceManager.GetString("Duplica_l_elemento_selezionato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The upper-case, suffixed sibling of "Duplica".
		''' </summary>
		Friend ReadOnly Property DUPLICA0() As String
			Get
				Return ResourceManager.GetString("DUPLICA0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The first of three related image keys ("dxf_dwg_", "dxf_dwg_off", "dxf_dwg_over"); each
		''' is fetched and cast on its own.
		''' </summary>
		Friend ReadOnly Property dxf_dwg_() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("dxf_dwg_", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Text entry that shares the stem of the image keys but is read with GetString.
		''' </summary>
		Friend ReadOnly Property DXF_DWG_Immagini_Alt_X() As String
			Get
				Return ResourceManager.GetString("DXF_DWG_Immagini_Alt_X", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The "_off" image of the group.
		''' </summary>
		Friend ReadOnly Property dxf_dwg_off() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("dxf_dwg_off", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The "_over" image of the group.
		''' </summary>
		Friend ReadOnly Property dxf_dwg_over() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("dxf_dwg_over", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property E_necessario_inserire_il_nome_() As String
			Get
				Return ResourceManager.GetString("E_necessario_inserire_il_nome_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property E_presente_il_carattere_non_co() As String
			Get
				Return ResourceManager.GetString("E_presente_il_carattere_non_co", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Edificio_Alt_E() As String
			Get
				Return ResourceManager.GetString("Edificio_Alt_E", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elementi_collegati() As String
			Get
				Return ResourceManager.GetString("Elementi_collegati", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and the next share "Elenco_dei_layers"; the longer one adds "_che_saranno_".
		''' </summary>
		Friend ReadOnly Property Elenco_dei_layers() As String
			Get
				Return ResourceManager.GetString("Elenco_dei_layers", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above, matched as a whole.
		''' </summary>
		Friend ReadOnly Property Elenco_dei_layers_che_saranno_() As String
			Get
				Return ResourceManager.GetString("Elenco_dei_layers_che_saranno_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Text "Elimina"; the images "elimina_161" and "elimina_16" are separate keys.
		''' </summary>
		Friend ReadOnly Property Elimina() As String
			Get
				Return ResourceManager.GetString("Elimina", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image key "elimina_161", distinct from "elimina_16" near the end of the module.
		''' </summary>
		Friend ReadOnly Property elimina_161() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("elimina_161", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimina_gli_oggetti_selezionat() As String
			Get
				Return ResourceManager.GetString("Elimina_gli_oggetti_selezionat", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimina_il_disegno_di_sfondo_c() As String
			Get
				Return ResourceManager.GetString("Elimina_il_disegno_di_sfondo_c", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimina_il_layers_selezionato() As String
			Get
				Return ResourceManager.GetString("Elimina_il_layers_selezionato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimina_l_elemento_selezionato() As String
			Get
				Return ResourceManager.GetString("Elimina_l_elemento_selezionato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimina_le_strutture_seleziona() As String
			Get
				Return ResourceManager.GetString("Elimina_le_strutture_seleziona", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimina_lo_scenario_selezionat() As String
			Get
				Return ResourceManager.GetString("Elimina_lo_scenario_selezionat", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case suffixed sibling of "Elimina".
		''' </summary>
		Friend ReadOnly Property ELIMINA0() As String
			Get
				Return ResourceManager.GetString("ELIMINA0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Elimino_" keys differ from "Elimina_" keys by one letter and are separate entries.
		''' </summary>
		Friend ReadOnly Property Elimino_gli_elementi_seleziona() As String
			Get
				Return ResourceManager.GetString("Elimino_gli_elementi_seleziona", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimino_gli_oggetti_selezionat() As String
			Get
				Return ResourceManager.GetString("Elimino_gli_oggetti_selezionat", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimino_il_disegno_di_sfondo() As String
			Get
				Return ResourceManager.GetString("Elimino_il_disegno_di_sfondo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimino_il_layer_selezionato() As String
			Get
				Return ResourceManager.GetString("Elimino_il_layer_selezionato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimino_il_livello() As String
			Get
				Return ResourceManager.GetString("Elimino_il_livello", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Elimino_il_locale_selezionato() As String
			Get
				Return ResourceManager.GetString("Elimino_il_locale_selezionato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Elimino_tutte_le_associazioni_() As String
			Get
				Return ResourceManager.GetString("Elimino_tutte_le_associazioni_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "à"; it must match exactly.
		''' </summary>
		Friend ReadOnly Property Esiste_già_un_layer_con_questo() As String
			Get
				Return ResourceManager.GetString("Esiste_già_un_layer_con_questo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Esportazione_effettuata() As String
			Get
				Return ResourceManager.GetString("Esportazione_effettuata", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Lower-case image key.
		''' </summary>
		Friend ReadOnly Property find() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("find", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Upper-case key.
		''' </summary>
		Friend ReadOnly Property FINESTRA_NON_ASSEGNATA() As String
			Get
				Return ResourceManager.GetString("FINESTRA_NON_ASSEGNATA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Formato_non_riconosciuto() As String
			Get
				Return ResourceManager.GetString("Formato_non_riconosciuto", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property funnel() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("funnel", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The first of the "gbxml" image triplet, each fetched separately.
		''' </summary>
		Friend ReadOnly Property gbxml() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("gbxml", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The "_off" image of the triplet.
		''' </summary>
		Friend ReadOnly Property gbxml_off() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("gbxml_off", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The "_over" image of the triplet.
		''' </summary>
		Friend ReadOnly Property gbxml_over() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("gbxml_over", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Gli_ostacoli_devono_essere_dis() As String
			Get
				Return ResourceManager.GetString("Gli_ostacoli_devono_essere_dis", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Griglia() As String
			Get
				Return ResourceManager.GetString("Griglia", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Gruppi() As String
			Get
				Return ResourceManager.GetString("Gruppi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image under the capitalised key "Help".
		''' </summary>
		Friend ReadOnly Property Help() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("Help", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property I_materiali_presenti_nel_file_() As String
			Get
				Return ResourceManager.GetString("I_materiali_presenti_nel_file_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property I_punti_che_hai_definito_non_a() As String
			Get
				Return ResourceManager.GetString("I_punti_che_hai_definito_non_a", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property I_tubi_selezionati_non_hanno_a() As String
			Get
				Return ResourceManager.GetString("I_tubi_selezionati_non_hanno_a", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The first of the "ifc" image triplet.
		''' </summary>
		Friend ReadOnly Property ifc() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("ifc", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The "_off" image.
		''' </summary>
		Friend ReadOnly Property ifc_off() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("ifc_off", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The "_over" image.
		''' </summary>
		Friend ReadOnly Property ifc_over() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("ifc_over", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Il_collettore_non_ha_ingressi_() As String
			Get
				Return ResourceManager.GetString("Il_collettore_non_ha_ingressi_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è".
		''' </summary>
		Friend ReadOnly Property Il_disegno_è_bloccato_da_un_al() As String
			Get
				Return ResourceManager.GetString("Il_disegno_è_bloccato_da_un_al", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Il_file_IFC_non_contiene_nessu() As String
			Get
				Return ResourceManager.GetString("Il_file_IFC_non_contiene_nessu", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Il_file_selezionato_non_esiste() As String
			Get
				Return ResourceManager.GetString("Il_file_selezionato_non_esiste", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Il_livello_corrente_non_ha_una() As String
			Get
				Return ResourceManager.GetString("Il_livello_corrente_non_ha_una", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Il_livello_di_riferimento_non_() As String
			Get
				Return ResourceManager.GetString("Il_livello_di_riferimento_non_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è".
		''' </summary>
		Friend ReadOnly Property Il_nome_è_necessario() As String
			Get
				Return ResourceManager.GetString("Il_nome_è_necessario", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Il_nome_indicato_appartiene_gi() As String
			Get
				Return ResourceManager.GetString("Il_nome_indicato_appartiene_gi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "ò".
		''' </summary>
		Friend ReadOnly Property Il_passo_non_può_essere_nullo() As String
			Get
				Return ResourceManager.GetString("Il_passo_non_può_essere_nullo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Without a leading underscore, so a different entry from "_Il_ponte_termico".
		''' </summary>
		Friend ReadOnly Property Il_ponte_termico() As String
			Get
				Return ResourceManager.GetString("Il_ponte_termico", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Il_riconoscimento_automatico_d() As String
			Get
				Return ResourceManager.GetString("Il_riconoscimento_automatico_d", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è".
		''' </summary>
		Friend ReadOnly Property Il_serramento_è_stato_inserito() As String
			Get
				Return ResourceManager.GetString("Il_serramento_è_stato_inserito", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Il_valore_della_scala_deve_ess() As String
			Get
				Return ResourceManager.GetString("Il_valore_della_scala_deve_ess", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The first of the "immagine" image triplet.
		''' </summary>
		Friend ReadOnly Property immagine() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("immagine", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The "_off" image.
		''' </summary>
		Friend ReadOnly Property immagine_off() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("immagine_off", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The "_over" image.
		''' </summary>
		Friend ReadOnly Property immagine_over() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("immagine_over", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Importa_le_stratigrafie_e_i_ma() As String
			Get
				Return ResourceManager.GetString("Importa_le_stratigrafie_e_i_ma", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Importazione_sfondo_in_corso() As String
			Get
				Return ResourceManager.GetString("Importazione_sfondo_in_corso", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The "_0" ending is part of the key; the module itself does no formatting on the returned
		''' text.
		''' </summary>
		Friend ReadOnly Property Importo_apertura_0() As String
			Get
				Return ResourceManager.GetString("Importo_apertura_0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Same "_0" ending, a separate entry.
		''' </summary>
		Friend ReadOnly Property Importo_i_pavimenti_0() As String
			Get
				Return ResourceManager.GetString("Importo_i_pavimenti_0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Importo_il_livello_0() As String
			Get
				Return ResourceManager.GetString("Importo_il_livello_0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Importo_il_locale_0_del_livell() As String
			Get
				Return ResourceManager.GetString("Importo_il_locale_0_del_livell", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Importo_il_muro_0() As String
			Get
				Return ResourceManager.GetString("Importo_il_muro_0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…in0" differ only by the trailing digit.
		''' </summary>
		Friend ReadOnly Property Imposta_il_foglio_di_stampa_in() As String
			Get
				Return ResourceManager.GetString("Imposta_il_foglio_di_stampa_in", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The suffixed companion of the key above.
		''' </summary>
		Friend ReadOnly Property Imposta_il_foglio_di_stampa_in0() As String
			Get
				Return ResourceManager.GetString("Imposta_il_foglio_di_stampa_in0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Imposta_la_distanza_massima_en() As String
			Get
				Return ResourceManager.GetString("Imposta_la_distanza_massima_en", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Individuo_i_ponti_termici_vert() As String
			Get
				Return ResourceManager.GetString("Individuo_i_ponti_termici_vert", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Inserisci_Alt_I() As String
			Get
				Return ResourceManager.GetString("Inserisci_Alt_I", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Inserisci_una_distanza() As String
			Get
				Return ResourceManager.GetString("Inserisci_una_distanza", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Interseco_le_pareti() As String
			Get
				Return ResourceManager.GetString("Interseco_le_pareti", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "Introduci_almeno_un_punto" differ only in the last word.
		''' </summary>
		Friend ReadOnly Property Introduci_almeno_un_muro() As String
			Get
				Return ResourceManager.GetString("Introduci_almeno_un_muro", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Introduci_almeno_un_punto() As String
			Get
				Return ResourceManager.GetString("Introduci_almeno_un_punto", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Separate from "Visibile" and "Visibile_non_visibile".
		''' </summary>
		Friend ReadOnly Property Invisibile() As String
			Get
				Return ResourceManager.GetString("Invisibile", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property L_aggetto_ha_un_area_troppo_pi() As String
			Get
				Return ResourceManager.GetString("L_aggetto_ha_un_area_troppo_pi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è".
		''' </summary>
		Friend ReadOnly Property L_altezza_netta_è_nulla_o_nega() As String
			Get
				Return ResourceManager.GetString("L_altezza_netta_è_nulla_o_nega", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property L_analisi_non_ha_evidenziato_e() As String
			Get
				Return ResourceManager.GetString("L_analisi_non_ha_evidenziato_e", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property L_elemento_ha_portata_nulla_no() As String
			Get
				Return ResourceManager.GetString("L_elemento_ha_portata_nulla_no", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è".
		''' </summary>
		Friend ReadOnly Property L_ostacolo_non_è_disegnato_sul() As String
			Get
				Return ResourceManager.GetString("L_ostacolo_non_è_disegnato_sul", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è"; the "_0_" in the middle is ordinary key text.
		''' </summary>
		Friend ReadOnly Property La_copertura_0_non_è_disegnata() As String
			Get
				Return ResourceManager.GetString("La_copertura_0_non_è_disegnata", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è".
		''' </summary>
		Friend ReadOnly Property La_scala_di_importazione_non_è() As String
			Get
				Return ResourceManager.GetString("La_scala_di_importazione_non_è", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "La_struttura" is its own key; the many longer "La_struttura_…" keys are not found
		''' through it.
		''' </summary>
		Friend ReadOnly Property La_struttura() As String
			Get
				Return ResourceManager.GetString("La_struttura", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property La_struttura_disperde_verso_un() As String
			Get
				Return ResourceManager.GetString("La_struttura_disperde_verso_un", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…dimensione_nul" differ only in their endings.
		''' </summary>
		Friend ReadOnly Property La_struttura_ha_dimensione_neg() As String
			Get
				Return ResourceManager.GetString("La_struttura_ha_dimensione_neg", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property La_struttura_ha_dimensione_nul() As String
			Get
				Return ResourceManager.GetString("La_struttura_ha_dimensione_nul", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property La_struttura_ha_trasmittanza_n() As String
			Get
				Return ResourceManager.GetString("La_struttura_ha_trasmittanza_n", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…area_in_det" differ only after "La_struttura_ha_un_area_".
		''' </summary>
		Friend ReadOnly Property La_struttura_ha_un_area_disper() As String
			Get
				Return ResourceManager.GetString("La_struttura_ha_un_area_disper", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property La_struttura_ha_un_area_in_det() As String
			Get
				Return ResourceManager.GetString("La_struttura_ha_un_area_in_det", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…associata_a0" differ only by the suffix.
		''' </summary>
		Friend ReadOnly Property La_struttura_non_è_associata_a() As String
			Get
				Return ResourceManager.GetString("La_struttura_non_è_associata_a", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The suffixed companion.
		''' </summary>
		Friend ReadOnly Property La_struttura_non_è_associata_a0() As String
			Get
				Return ResourceManager.GetString("La_struttura_non_è_associata_a0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "…definita_co", "…co0" and "…co1" are three separate entries.
		''' </summary>
		Friend ReadOnly Property La_struttura_non_è_definita_co() As String
			Get
				Return ResourceManager.GetString("La_struttura_non_è_definita_co", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "0".
		''' </summary>
		Friend ReadOnly Property La_struttura_non_è_definita_co0() As String
			Get
				Return ResourceManager.GetString("La_struttura_non_è_definita_co0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "1".
		''' </summary>
		Friend ReadOnly Property La_struttura_non_è_definita_co1() As String
			Get
				Return ResourceManager.GetString("La_struttura_non_è_definita_co1", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Six lower-case "layer_" keys, each read on its own.
		''' </summary>
		Friend ReadOnly Property layer_bloccato() As String
			Get
				Return ResourceManager.GetString("layer_bloccato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Second "layer_" key.
		''' </summary>
		Friend ReadOnly Property layer_nascosto() As String
			Get
				Return ResourceManager.GetString("layer_nascosto", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The upper-case "NON" is part of the key.
		''' </summary>
		Friend ReadOnly Property layer_NON_bloccato() As String
			Get
				Return ResourceManager.GetString("layer_NON_bloccato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The upper-case "NON" is part of the key.
		''' </summary>
		Friend ReadOnly Property layer_NON_selezionabile() As String
			Get
				Return ResourceManager.GetString("layer_NON_selezionabile", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Fifth "layer_" key.
		''' </summary>
		Friend ReadOnly Property layer_selezionabile() As String
			Get
				Return ResourceManager.GetString("layer_selezionabile", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Sixth "layer_" key.
		''' </summary>
		Friend ReadOnly Property layer_visibile() As String
			Get
				Return ResourceManager.GetString("layer_visibile", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Layers_e_Filtri_di_selezione_A() As String
			Get
				Return ResourceManager.GetString("Layers_e_Filtri_di_selezione_A", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Layers_sfondo() As String
			Get
				Return ResourceManager.GetString("Layers_sfondo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property Lightbulb_16x16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("Lightbulb_16x16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Livelli() As String
			Get
				Return ResourceManager.GetString("Livelli", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Lower-case key, distinct from "nomeLivello" and "nuovo_livello".
		''' </summary>
		Friend ReadOnly Property livello() As String
			Get
				Return ResourceManager.GetString("livello", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The name reads like text, but this entry is fetched as an image and cast to Bitmap.
		''' </summary>
		Friend ReadOnly Property Livello_Parametri() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("Livello_Parametri", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Locale() As String
			Get
				Return ResourceManager.GetString("Locale", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Locale_non_riconosciuto() As String
			Get
				Return ResourceManager.GetString("Locale_non_riconosciuto", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Locali_ancora_da_assegnare() As String
			Get
				Return ResourceManager.GetString("Locali_ancora_da_assegnare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image key "lock_161"; "unlock_161" is a separate entry.
		''' </summary>
		Friend ReadOnly Property lock_161() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("lock_161", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' This key and "Lunghezza_eqv" are separate.
		''' </summary>
		Friend ReadOnly Property Lunghezza() As String
			Get
				Return ResourceManager.GetString("Lunghezza", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Lunghezza_eqv() As String
			Get
				Return ResourceManager.GetString("Lunghezza_eqv", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Manca_il_nome_del_file_da_impo() As String
			Get
				Return ResourceManager.GetString("Manca_il_nome_del_file_da_impo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Mancano_i_locali_non_posso_det() As String
			Get
				Return ResourceManager.GetString("Mancano_i_locali_non_posso_det", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Text "Modifica"; "MODIFICA0" and the image "modifica_16" are separate keys.
		''' </summary>
		Friend ReadOnly Property Modifica() As String
			Get
				Return ResourceManager.GetString("Modifica", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Modifica_gli_oggetti_seleziona() As String
			Get
				Return ResourceManager.GetString("Modifica_gli_oggetti_seleziona", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Modifica_il_layer_selezionato() As String
			Get
				Return ResourceManager.GetString("Modifica_il_layer_selezionato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Modifica_l_elemento_selezionat() As String
			Get
				Return ResourceManager.GetString("Modifica_l_elemento_selezionat", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Modifica_le_strutture_selezion() As String
			Get
				Return ResourceManager.GetString("Modifica_le_strutture_selezion", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Modifica_lo_scenario_seleziona() As String
			Get
				Return ResourceManager.GetString("Modifica_lo_scenario_seleziona", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case suffixed sibling of "Modifica".
		''' </summary>
		Friend ReadOnly Property MODIFICA0() As String
			Get
				Return ResourceManager.GetString("MODIFICA0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "MONTANTE0" differ in letter case and suffix.
		''' </summary>
		Friend ReadOnly Property Montante() As String
			Get
				Return ResourceManager.GetString("Montante", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property MONTANTE0() As String
			Get
				Return ResourceManager.GetString("MONTANTE0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property N_B_al_termine_dell_importazio() As String
			Get
				Return ResourceManager.GetString("N_B_al_termine_dell_importazio", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è".
		''' </summary>
		Friend ReadOnly Property Nel_circuito_è_ammesso_solo_un() As String
			Get
				Return ResourceManager.GetString("Nel_circuito_è_ammesso_solo_un", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nel_layer() As String
			Get
				Return ResourceManager.GetString("Nel_layer", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nella_versione_in_prova_il_num() As String
			Get
				Return ResourceManager.GetString("Nella_versione_in_prova_il_num", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nella_versione_BRALEREX_LT_non() As String
			Get
				Return ResourceManager.GetString("Nella_versione_BRALEREX_LT_non", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Nessun_elemento_" keys differ only in their endings.
		''' </summary>
		Friend ReadOnly Property Nessun_elemento_da_cancellare() As String
			Get
				Return ResourceManager.GetString("Nessun_elemento_da_cancellare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Ends in "è".
		''' </summary>
		Friend ReadOnly Property Nessun_elemento_da_collegare_è() As String
			Get
				Return ResourceManager.GetString("Nessun_elemento_da_collegare_è", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nessun_elemento_da_modificare() As String
			Get
				Return ResourceManager.GetString("Nessun_elemento_da_modificare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nessun_elemento_presente() As String
			Get
				Return ResourceManager.GetString("Nessun_elemento_presente", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nessun_elemento_selezionato() As String
			Get
				Return ResourceManager.GetString("Nessun_elemento_selezionato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nessun_locale_da_assegnare() As String
			Get
				Return ResourceManager.GetString("Nessun_locale_da_assegnare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nessuna_intersezione() As String
			Get
				Return ResourceManager.GetString("Nessuna_intersezione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nessuna_struttura_da_spostare() As String
			Get
				Return ResourceManager.GetString("Nessuna_struttura_da_spostare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nessuno_sfondo_da_allineare() As String
			Get
				Return ResourceManager.GetString("Nessuno_sfondo_da_allineare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case one-word key.
		''' </summary>
		Friend ReadOnly Property NOME() As String
			Get
				Return ResourceManager.GetString("NOME", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "à".
		''' </summary>
		Friend ReadOnly Property Nome_dell_unità_immobiliare() As String
			Get
				Return ResourceManager.GetString("Nome_dell_unità_immobiliare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Lower-case key with no accent on "gia", so it must be stored that way.
		''' </summary>
		Friend ReadOnly Property nome_gia_presente() As String
			Get
				Return ResourceManager.GetString("nome_gia_presente", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Mixed-case key without underscores.
		''' </summary>
		Friend ReadOnly Property nomeLivello() As String
			Get
				Return ResourceManager.GetString("nomeLivello", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è".
		''' </summary>
		Friend ReadOnly Property Non_c_è_uno_sfondo_da_modifica() As String
			Get
				Return ResourceManager.GetString("Non_c_è_uno_sfondo_da_modifica", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Non_connesso() As String
			Get
				Return ResourceManager.GetString("Non_connesso", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…superior" differ only in the final word.
		''' </summary>
		Friend ReadOnly Property Non_esiste_un_livello_inferior() As String
			Get
				Return ResourceManager.GetString("Non_esiste_un_livello_inferior", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Non_esiste_un_livello_superior() As String
			Get
				Return ResourceManager.GetString("Non_esiste_un_livello_superior", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Non_hai_definito_la_scala_del_() As String
			Get
				Return ResourceManager.GetString("Non_hai_definito_la_scala_del_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…termi" differ after "Non_hai_definito_le_zone_".
		''' </summary>
		Friend ReadOnly Property Non_hai_definito_le_zone_clima() As String
			Get
				Return ResourceManager.GetString("Non_hai_definito_le_zone_clima", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Non_hai_definito_le_zone_termi() As String
			Get
				Return ResourceManager.GetString("Non_hai_definito_le_zone_termi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Non_ho_trovato_nessun_elemento() As String
			Get
				Return ResourceManager.GetString("Non_ho_trovato_nessun_elemento", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Non_ho_trovato_nessun_oggetto_() As String
			Get
				Return ResourceManager.GetString("Non_ho_trovato_nessun_oggetto_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Non_ho_trovato_nessuna_copertu() As String
			Get
				Return ResourceManager.GetString("Non_ho_trovato_nessuna_copertu", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Non_ho_trovato_nessuna_parete_() As String
			Get
				Return ResourceManager.GetString("Non_ho_trovato_nessuna_parete_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Non_posso_eliminare_l_unico_li() As String
			Get
				Return ResourceManager.GetString("Non_posso_eliminare_l_unico_li", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Non_posso_unire_le_due_pareti_() As String
			Get
				Return ResourceManager.GetString("Non_posso_unire_le_due_pareti_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Non_riesco_ad_unire_gli_elemen() As String
			Get
				Return ResourceManager.GetString("Non_riesco_ad_unire_gli_elemen", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case key, distinct from "Note_facoltative".
		''' </summary>
		Friend ReadOnly Property NOTE() As String
			Get
				Return ResourceManager.GetString("NOTE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Note_facoltative() As String
			Get
				Return ResourceManager.GetString("Note_facoltative", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Num_elementi() As String
			Get
				Return ResourceManager.GetString("Num_elementi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Numero_di_punti_insufficiente() As String
			Get
				Return ResourceManager.GetString("Numero_di_punti_insufficiente", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Text "Nuovo"; "nuovo_" is an image and "NUOVO0" is another text, all separate keys.
		''' </summary>
		Friend ReadOnly Property Nuovo() As String
			Get
				Return ResourceManager.GetString("Nuovo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image key with a trailing underscore.
		''' </summary>
		Friend ReadOnly Property nuovo_() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("nuovo_", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' "Nuovo_" keys differ in their final word.
		''' </summary>
		Friend ReadOnly Property Nuovo_aggetto_orizzontale() As String
			Get
				Return ResourceManager.GetString("Nuovo_aggetto_orizzontale", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nuovo_aggetto_verticale() As String
			Get
				Return ResourceManager.GetString("Nuovo_aggetto_verticale", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nuovo_albero() As String
			Get
				Return ResourceManager.GetString("Nuovo_albero", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The lower-case "nuovo" makes this a separate key from the capitalised "Nuovo_" ones.
		''' </summary>
		Friend ReadOnly Property nuovo_livello() As String
			Get
				Return ResourceManager.GetString("nuovo_livello", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nuovo_ostacolo() As String
			Get
				Return ResourceManager.GetString("Nuovo_ostacolo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Nuovo_parapetto() As String
			Get
				Return ResourceManager.GetString("Nuovo_parapetto", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' A text entry, separate from the "Pilastro" image near the end.
		''' </summary>
		Friend ReadOnly Property Nuovo_pilastro() As String
			Get
				Return ResourceManager.GetString("Nuovo_pilastro", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case suffixed sibling of "Nuovo".
		''' </summary>
		Friend ReadOnly Property NUOVO0() As String
			Get
				Return ResourceManager.GetString("NUOVO0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The key starts with the non-ASCII "Ø"; the stored key must use that exact character.
		''' </summary>
		Friend ReadOnly Property Ø_esterno() As String
			Get
				Return ResourceManager.GetString("Ø_esterno", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Same leading "Ø" as the key above, followed by a different word.
		''' </summary>
		Friend ReadOnly Property Ø_interno() As String
			Get
				Return ResourceManager.GetString("Ø_interno", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image key; "occhio_chiuso" is its separate counterpart.
		''' </summary>
		Friend ReadOnly Property occhio_aperto() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("occhio_aperto", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Counterpart of the image above.
		''' </summary>
		Friend ReadOnly Property occhio_chiuso() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("occhio_chiuso", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Oggetto_TERMOTAB() As String
			Get
				Return ResourceManager.GetString("Oggetto_TERMOTAB", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property opzioni_ifc() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("opzioni_ifc", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Upper-case key.
		''' </summary>
		Friend ReadOnly Property OSTACOLO() As String
			Get
				Return ResourceManager.GetString("OSTACOLO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Pannello_" keys differ in their final word.
		''' </summary>
		Friend ReadOnly Property Pannello_note() As String
			Get
				Return ResourceManager.GetString("Pannello_note", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Pannello_principale() As String
			Get
				Return ResourceManager.GetString("Pannello_principale", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Pannello_radiante() As String
			Get
				Return ResourceManager.GetString("Pannello_radiante", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Pareti_non_raccordabili() As String
			Get
				Return ResourceManager.GetString("Pareti_non_raccordabili", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "passo0" differ in letter case and suffix.
		''' </summary>
		Friend ReadOnly Property Passo() As String
			Get
				Return ResourceManager.GetString("Passo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property passo0() As String
			Get
				Return ResourceManager.GetString("passo0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Lower-case key, separate from "PAVIMENTO_NON_ASSEGNATO".
		''' </summary>
		Friend ReadOnly Property pavimento() As String
			Get
				Return ResourceManager.GetString("pavimento", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case key.
		''' </summary>
		Friend ReadOnly Property PAVIMENTO_NON_ASSEGNATO() As String
			Get
				Return ResourceManager.GetString("PAVIMENTO_NON_ASSEGNATO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The first of the "pdf" image triplet.
		''' </summary>
		Friend ReadOnly Property pdf() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("pdf", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The "_off" image.
		''' </summary>
		Friend ReadOnly Property pdf_off() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("pdf_off", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The "_over" image.
		''' </summary>
		Friend ReadOnly Property pdf_over() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("pdf_over", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' This key and "…percentuale" differ only in the last word.
		''' </summary>
		Friend ReadOnly Property Pendenza_in_gradi() As String
			Get
				Return ResourceManager.GetString("Pendenza_in_gradi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Pendenza_in_percentuale() As String
			Get
				Return ResourceManager.GetString("Pendenza_in_percentuale", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Per_poter_usare_l_importazione() As String
			Get
				Return ResourceManager.GetString("Per_poter_usare_l_importazione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Per_usare_questa_funzione_devi() As String
			Get
				Return ResourceManager.GetString("Per_usare_questa_funzione_devi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "è".
		''' </summary>
		Friend ReadOnly Property Per_utilizzare_IFC_è_necessari() As String
			Get
				Return ResourceManager.GetString("Per_utilizzare_IFC_è_necessari", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Abbreviated key, separate from "Perdita_localizzata".
		''' </summary>
		Friend ReadOnly Property Perd_loc() As String
			Get
				Return ResourceManager.GetString("Perd_loc", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Perdita_elemento() As String
			Get
				Return ResourceManager.GetString("Perdita_elemento", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Perdita_localizzata() As String
			Get
				Return ResourceManager.GetString("Perdita_localizzata", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Perdita_totale() As String
			Get
				Return ResourceManager.GetString("Perdita_totale", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case key.
		''' </summary>
		Friend ReadOnly Property PONTE_NON_ASSEGNATO() As String
			Get
				Return ResourceManager.GetString("PONTE_NON_ASSEGNATO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…non_associato" differ only in "non_".
		''' </summary>
		Friend ReadOnly Property Ponte_termico_associato() As String
			Get
				Return ResourceManager.GetString("Ponte_termico_associato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ponte_termico_del_serramento() As String
			Get
				Return ResourceManager.GetString("Ponte_termico_del_serramento", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of "Ponte_termico_associato".
		''' </summary>
		Friend ReadOnly Property Ponte_termico_non_associato() As String
			Get
				Return ResourceManager.GetString("Ponte_termico_non_associato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Porta_in_primo_piano_le_strutt() As String
			Get
				Return ResourceManager.GetString("Porta_in_primo_piano_le_strutt", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Porta_in_secondo_piano_le_stru() As String
			Get
				Return ResourceManager.GetString("Porta_in_secondo_piano_le_stru", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case key.
		''' </summary>
		Friend ReadOnly Property PORTA_NON_ASSEGNATA() As String
			Get
				Return ResourceManager.GetString("PORTA_NON_ASSEGNATA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The "_0" ending is part of the key.
		''' </summary>
		Friend ReadOnly Property Portata_0() As String
			Get
				Return ResourceManager.GetString("Portata_0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Portata_G() As String
			Get
				Return ResourceManager.GetString("Portata_G", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Portata_pompa_H() As String
			Get
				Return ResourceManager.GetString("Portata_pompa_H", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Posso_unire_due_pareti_in_un_u() As String
			Get
				Return ResourceManager.GetString("Posso_unire_due_pareti_in_un_u", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Pot_termica_" keys differ in their final word.
		''' </summary>
		Friend ReadOnly Property Pot_termica_dispersione() As String
			Get
				Return ResourceManager.GetString("Pot_termica_dispersione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Pot_termica_totale() As String
			Get
				Return ResourceManager.GetString("Pot_termica_totale", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Pot_termica_ventilazione() As String
			Get
				Return ResourceManager.GetString("Pot_termica_ventilazione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Potenza() As String
			Get
				Return ResourceManager.GetString("Potenza", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Potenza_specifica_richiesta_al() As String
			Get
				Return ResourceManager.GetString("Potenza_specifica_richiesta_al", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Premi_OK_per_confermare_i_due_() As String
			Get
				Return ResourceManager.GetString("Premi_OK_per_confermare_i_due_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Premi_OK_per_visualizzare_le_i() As String
			Get
				Return ResourceManager.GetString("Premi_OK_per_visualizzare_le_i", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "Prevalenza_pompa_H" are separate.
		''' </summary>
		Friend ReadOnly Property Prevalenza_H() As String
			Get
				Return ResourceManager.GetString("Prevalenza_H", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Prevalenza_pompa_H() As String
			Get
				Return ResourceManager.GetString("Prevalenza_pompa_H", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property PrintSetupHS() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("PrintSetupHS", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' This key and "Probe_Warn" are separate entries.
		''' </summary>
		Friend ReadOnly Property Probe() As String
			Get
				Return ResourceManager.GetString("Probe", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Probe_Warn() As String
			Get
				Return ResourceManager.GetString("Probe_Warn", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "Progettista_impianto" are separate.
		''' </summary>
		Friend ReadOnly Property Progettista() As String
			Get
				Return ResourceManager.GetString("Progettista", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Progettista_impianto() As String
			Get
				Return ResourceManager.GetString("Progettista_impianto", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "à"; it is a different key from "_Proprietà".
		''' </summary>
		Friend ReadOnly Property Proprietà_Alt_H() As String
			Get
				Return ResourceManager.GetString("Proprietà_Alt_H", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Proprietà_e_Risultati_Alt_H() As String
			Get
				Return ResourceManager.GetString("Proprietà_e_Risultati_Alt_H", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Puoi_riattivare_questa_VideoGU() As String
			Get
				Return ResourceManager.GetString("Puoi_riattivare_questa_VideoGU", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The digits and units inside this key are plain key characters.
		''' </summary>
		Friend ReadOnly Property Qg_0_W_m_Passo_1_cm() As String
			Get
				Return ResourceManager.GetString("Qg_0_W_m_Passo_1_cm", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Qg_0_W_m_Passo_di_progetto_1_c() As String
			Get
				Return ResourceManager.GetString("Qg_0_W_m_Passo_di_progetto_1_c", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Questo_layer_non_può_essere_" keys differ after the shared stem and contain "ò".
		''' </summary>
		Friend ReadOnly Property Questo_layer_non_può_essere_du() As String
			Get
				Return ResourceManager.GetString("Questo_layer_non_può_essere_du", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…el0" differ only by the suffix.
		''' </summary>
		Friend ReadOnly Property Questo_layer_non_può_essere_el() As String
			Get
				Return ResourceManager.GetString("Questo_layer_non_può_essere_el", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The suffixed companion.
		''' </summary>
		Friend ReadOnly Property Questo_layer_non_può_essere_el0() As String
			Get
				Return ResourceManager.GetString("Questo_layer_non_può_essere_el0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Raccordo_le_pareti() As String
			Get
				Return ResourceManager.GetString("Raccordo_le_pareti", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Radiatore() As String
			Get
				Return ResourceManager.GetString("Radiatore", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Raggruppa_le_strutture_selezio() As String
			Get
				Return ResourceManager.GetString("Raggruppa_le_strutture_selezio", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property RefreshArrow_Green_16x16_72() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("RefreshArrow_Green_16x16_72", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' This key and "Rendi_visibile_il_layer_selezi" differ in "in".
		''' </summary>
		Friend ReadOnly Property Rendi_invisibile_il_layer_sele() As String
			Get
				Return ResourceManager.GetString("Rendi_invisibile_il_layer_sele", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Rendi_visibile_il_layer_selezi() As String
			Get
				Return ResourceManager.GetString("Rendi_visibile_il_layer_selezi", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Resa_del_pannello() As String
			Get
				Return ResourceManager.GetString("Resa_del_pannello", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Ricalcola_i_locali_automatici_() As String
			Get
				Return ResourceManager.GetString("Ricalcola_i_locali_automatici_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ricalcola_tutti_i_locali_autom() As String
			Get
				Return ResourceManager.GetString("Ricalcola_tutti_i_locali_autom", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ricerca_nell_archivio_un_testo() As String
			Get
				Return ResourceManager.GetString("Ricerca_nell_archivio_un_testo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Riconoscimento_locali() As String
			Get
				Return ResourceManager.GetString("Riconoscimento_locali", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The "Ripeti_" keys follow in ordinal order, each a separate entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_ALLINEA() As String
			Get
				Return ResourceManager.GetString("Ripeti_ALLINEA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_ELIMINA_AREA() As String
			Get
				Return ResourceManager.GetString("Ripeti_ELIMINA_AREA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_ELIMINA_VERTICE() As String
			Get
				Return ResourceManager.GetString("Ripeti_ELIMINA_VERTICE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Ripeti_INSERISCI_" keys differ only in the last word.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_ADDUZIONE() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_ADDUZIONE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_AGGETTO_ORIZZ() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_AGGETTO_ORIZZ", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_AGGETTO_VERTI() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_AGGETTO_VERTI", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_COLLEGA() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_COLLEGA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_COLLETTORE() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_COLLETTORE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…COPERTURA_VET" are separate.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_COPERTURA() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_COPERTURA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_COPERTURA_VET() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_COPERTURA_VET", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_CURVA() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_CURVA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…FINESTRA_SUPE" are separate.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_FINESTRA() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_FINESTRA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_FINESTRA_SUPE() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_FINESTRA_SUPE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_GENERATORE() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_GENERATORE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_LOCALE() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_LOCALE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_OSTACOLO() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_OSTACOLO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_PANNELLO() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_PANNELLO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…PARETE_VETRAT" are separate.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_PARETE() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_PARETE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_PARETE_VETRAT() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_PARETE_VETRAT", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_PAVIMENTO() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_PAVIMENTO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The lower-case "polilinea" is part of the key.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_polilinea() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_polilinea", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_PORTA() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_PORTA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_PROVIENE() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_PROVIENE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_RADIATORE() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_RADIATORE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_RUBINETTO() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_RUBINETTO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_SEZIONE() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_SEZIONE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_SOFFITTO() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_SOFFITTO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' A single-letter ending that is matched exactly as written.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_T() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_T", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_TERMINALE_EMI() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_TERMINALE_EMI", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_TRAMEZZO() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_TRAMEZZO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_TUBO() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_TUBO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_VALVOLA() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_VALVOLA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_INSERISCI_VENTILCONVETT() As String
			Get
				Return ResourceManager.GetString("Ripeti_INSERISCI_VENTILCONVETT", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_MISURA_LUNGHEZZA() As String
			Get
				Return ResourceManager.GetString("Ripeti_MISURA_LUNGHEZZA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_PAN() As String
			Get
				Return ResourceManager.GetString("Ripeti_PAN", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…LOCALE_DA_DXF" are separate.
		''' </summary>
		Friend ReadOnly Property Ripeti_RICONOSCI_LOCALE() As String
			Get
				Return ResourceManager.GetString("Ripeti_RICONOSCI_LOCALE", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Ripeti_RICONOSCI_LOCALE_DA_DXF() As String
			Get
				Return ResourceManager.GetString("Ripeti_RICONOSCI_LOCALE_DA_DXF", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Ripeti_SPEZZA_" keys differ in the last word.
		''' </summary>
		Friend ReadOnly Property Ripeti_SPEZZA_MURO() As String
			Get
				Return ResourceManager.GetString("Ripeti_SPEZZA_MURO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_SPEZZA_POLIGONO() As String
			Get
				Return ResourceManager.GetString("Ripeti_SPEZZA_POLIGONO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripeti_SPEZZA_TUBO() As String
			Get
				Return ResourceManager.GetString("Ripeti_SPEZZA_TUBO", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ripristina_stile_degli_element() As String
			Get
				Return ResourceManager.GetString("Ripristina_stile_degli_element", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Ripristina_stile_di_tutti_gli_() As String
			Get
				Return ResourceManager.GetString("Ripristina_stile_di_tutti_gli_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Risultati_generali() As String
			Get
				Return ResourceManager.GetString("Risultati_generali", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Scala_1() As String
			Get
				Return ResourceManager.GetString("Scala_1", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Seleziona_almeno_un_elemento() As String
			Get
				Return ResourceManager.GetString("Seleziona_almeno_un_elemento", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Seleziona_gli_elementi_da_unir() As String
			Get
				Return ResourceManager.GetString("Seleziona_gli_elementi_da_unir", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Seleziona_gli_oggetti_sui_cui_() As String
			Get
				Return ResourceManager.GetString("Seleziona_gli_oggetti_sui_cui_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Seleziona_il_layer_che_contien" and its suffixes "0" to "8" are ten separate entries.
		''' </summary>
		Friend ReadOnly Property Seleziona_il_layer_che_contien() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_layer_che_contien", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "0".
		''' </summary>
		Friend ReadOnly Property Seleziona_il_layer_che_contien0() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_layer_che_contien0", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "1".
		''' </summary>
		Friend ReadOnly Property Seleziona_il_layer_che_contien1() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_layer_che_contien1", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "2".
		''' </summary>
		Friend ReadOnly Property Seleziona_il_layer_che_contien2() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_layer_che_contien2", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "3".
		''' </summary>
		Friend ReadOnly Property Seleziona_il_layer_che_contien3() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_layer_che_contien3", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "4".
		''' </summary>
		Friend ReadOnly Property Seleziona_il_layer_che_contien4() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_layer_che_contien4", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "5".
		''' </summary>
		Friend ReadOnly Property Seleziona_il_layer_che_contien5() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_layer_che_contien5", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "6".
		''' </summary>
		Friend ReadOnly Property Seleziona_il_layer_che_contien6() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_layer_che_contien6", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "7".
		''' </summary>
		Friend ReadOnly Property Seleziona_il_layer_che_contien7() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_layer_che_contien7", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Suffix "8", the last of the group.
		''' </summary>
		Friend ReadOnly Property Seleziona_il_layer_che_contien8() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_layer_che_contien8", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…secondo_punto_di_" differ in "primo" and "secondo".
		''' </summary>
		Friend ReadOnly Property Seleziona_il_primo_punto_di_gr() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_primo_punto_di_gr", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Seleziona_il_secondo_punto_di_() As String
			Get
				Return ResourceManager.GetString("Seleziona_il_secondo_punto_di_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Seleziona_la_copertura_che_tag() As String
			Get
				Return ResourceManager.GetString("Seleziona_la_copertura_che_tag", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Seleziona_la_parete_da_tagliar() As String
			Get
				Return ResourceManager.GetString("Seleziona_la_parete_da_tagliar", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Seleziona_un_disegno_DXF_DWG() As String
			Get
				Return ResourceManager.GetString("Seleziona_un_disegno_DXF_DWG", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Seleziona_un_file_prima_di_pre() As String
			Get
				Return ResourceManager.GetString("Seleziona_un_file_prima_di_pre", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Seleziona_un_layer() As String
			Get
				Return ResourceManager.GetString("Seleziona_un_layer", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Seleziona_un_punto_di_una_fald() As String
			Get
				Return ResourceManager.GetString("Seleziona_un_punto_di_una_fald", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Seleziona_una_combinazione_di_() As String
			Get
				Return ResourceManager.GetString("Seleziona_una_combinazione_di_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Seleziona_una_falda() As String
			Get
				Return ResourceManager.GetString("Seleziona_una_falda", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Seleziona_uno_scenario() As String
			Get
				Return ResourceManager.GetString("Seleziona_uno_scenario", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Selezione_multipla() As String
			Get
				Return ResourceManager.GetString("Selezione_multipla", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image under "snap"; the texts "snap_attivo" and "snap_NON_attivo" are separate keys.
		''' </summary>
		Friend ReadOnly Property snap() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("snap", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Lower-case text key.
		''' </summary>
		Friend ReadOnly Property snap_attivo() As String
			Get
				Return ResourceManager.GetString("snap_attivo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Snap_" keys with a capital S are separate from the lower-case "snap_" ones.
		''' </summary>
		Friend ReadOnly Property Snap_griglia() As String
			Get
				Return ResourceManager.GetString("Snap_griglia", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Snap_guide() As String
			Get
				Return ResourceManager.GetString("Snap_guide", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Snap_magnetico() As String
			Get
				Return ResourceManager.GetString("Snap_magnetico", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The upper-case "NON" distinguishes this key from "snap_attivo".
		''' </summary>
		Friend ReadOnly Property snap_NON_attivo() As String
			Get
				Return ResourceManager.GetString("snap_NON_attivo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Snap_oggetto() As String
			Get
				Return ResourceManager.GetString("Snap_oggetto", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Snap_sfondo() As String
			Get
				Return ResourceManager.GetString("Snap_sfondo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Snap_vicino() As String
			Get
				Return ResourceManager.GetString("Snap_vicino", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Soffitto() As String
			Get
				Return ResourceManager.GetString("Soffitto", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Spessore_nullo_in_importazione() As String
			Get
				Return ResourceManager.GetString("Spessore_nullo_in_importazione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Sposta_" keys come in pairs for the drawing and for the clicked point.
		''' </summary>
		Friend ReadOnly Property Sposta_a_destra_il_disegno() As String
			Get
				Return ResourceManager.GetString("Sposta_a_destra_il_disegno", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Sposta_a_destra_il_punto_clicc() As String
			Get
				Return ResourceManager.GetString("Sposta_a_destra_il_punto_clicc", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Sposta_a_sinistra_il_disegno() As String
			Get
				Return ResourceManager.GetString("Sposta_a_sinistra_il_disegno", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Sposta_a_sinistra_il_punto_cli() As String
			Get
				Return ResourceManager.GetString("Sposta_a_sinistra_il_punto_cli", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "ù".
		''' </summary>
		Friend ReadOnly Property Sposta_in_giù_il_disegno() As String
			Get
				Return ResourceManager.GetString("Sposta_in_giù_il_disegno", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "ù".
		''' </summary>
		Friend ReadOnly Property Sposta_in_giù_il_punto_cliccat() As String
			Get
				Return ResourceManager.GetString("Sposta_in_giù_il_punto_cliccat", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Written "su" without an accent, while the key below uses "sù"; the two spellings are
		''' different keys.
		''' </summary>
		Friend ReadOnly Property Sposta_in_su_il_disegno() As String
			Get
				Return ResourceManager.GetString("Sposta_in_su_il_disegno", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Accented "sù", as opposed to the plain "su" in the key above.
		''' </summary>
		Friend ReadOnly Property Sposta_in_sù_il_punto_cliccato() As String
			Get
				Return ResourceManager.GetString("Sposta_in_sù_il_punto_cliccato", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' String1 to String38 appear in ordinal order, so String10 to String19 come between
		''' String1 and String2. There are 38 keys in all, each read on its own.
		''' </summary>
		Friend ReadOnly Property String1() As String
			Get
				Return ResourceManager.GetString("String1", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Sorted right after String1 because "10" begins with "1".
		''' </summary>
		Friend ReadOnly Property String10() As String
			Get
				Return ResourceManager.GetString("String10", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String11() As String
			Get
				Return ResourceManager.GetString("String11", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String12() As String
			Get
				Return ResourceManager.GetString("String12", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String13() As String
			Get
				Return ResourceManager.GetString("String13", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String14() As String
			Get
				Return ResourceManager.GetString("String14", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String15() As String
			Get
				Return ResourceManager.GetString("String15", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String16() As String
			Get
				Return ResourceManager.GetString("String16", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String17() As String
			Get
				Return ResourceManager.GetString("String17", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String18() As String
			Get
				Return ResourceManager.GetString("String18", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Last of the "String1x" run.
		''' </summary>
		Friend ReadOnly Property String19() As String
			Get
				Return ResourceManager.GetString("String19", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' String2 follows String19 in the string order.
		''' </summary>
		Friend ReadOnly Property String2() As String
			Get
				Return ResourceManager.GetString("String2", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String20() As String
			Get
				Return ResourceManager.GetString("String20", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String21() As String
			Get
				Return ResourceManager.GetString("String21", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String22() As String
			Get
				Return ResourceManager.GetString("String22", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String23() As String
			Get
				Return ResourceManager.GetString("String23", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String24() As String
			Get
				Return ResourceManager.GetString("String24", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String25() As String
			Get
				Return ResourceManager.GetString("String25", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String26() As String
			Get
				Return ResourceManager.GetString("String26", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String27() As String
			Get
				Return ResourceManager.GetString("String27", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String28() As String
			Get
				Return ResourceManager.GetString("String28", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Last of the "String2x" run.
		''' </summary>
		Friend ReadOnly Property String29() As String
			Get
				Return ResourceManager.GetString("String29", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' String3 follows String29 in the string order.
		''' </summary>
		Friend ReadOnly Property String3() As String
			Get
				Return ResourceManager.GetString("String3", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String30() As String
			Get
				Return ResourceManager.GetString("String30", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String31() As String
			Get
				Return ResourceManager.GetString("String31", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String32() As String
			Get
				Return ResourceManager.GetString("String32", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String33() As String
			Get
				Return ResourceManager.GetString("String33", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String34() As String
			Get
				Return ResourceManager.GetString("String34", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String35() As String
			Get
				Return ResourceManager.GetString("String35", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String36() As String
			Get
				Return ResourceManager.GetString("String36", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String37() As String
			Get
				Return ResourceManager.GetString("String37", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' String38 is the highest number in the group.
		''' </summary>
		Friend ReadOnly Property String38() As String
			Get
				Return ResourceManager.GetString("String38", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' String4 to String9 come after the String3x run.
		''' </summary>
		Friend ReadOnly Property String4() As String
			Get
				Return ResourceManager.GetString("String4", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String5() As String
			Get
				Return ResourceManager.GetString("String5", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String6() As String
			Get
				Return ResourceManager.GetString("String6", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String7() As String
			Get
				Return ResourceManager.GetString("String7", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property String8() As String
			Get
				Return ResourceManager.GetString("String8", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' String9, the last of the group.
		''' </summary>
		Friend ReadOnly Property String9() As String
			Get
				Return ResourceManager.GetString("String9", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Lower-case key, separate from the upper-case "STRUTTURA_" keys and from "_struttura_…".
		''' </summary>
		Friend ReadOnly Property struttura() As String
			Get
				Return ResourceManager.GetString("struttura", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case key.
		''' </summary>
		Friend ReadOnly Property STRUTTURA_NON_ASSEGNATA() As String
			Get
				Return ResourceManager.GetString("STRUTTURA_NON_ASSEGNATA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Differs from the lower-case "_struttura_non_associata" in both case and the leading
		''' underscore.
		''' </summary>
		Friend ReadOnly Property STRUTTURA_NON_ASSOCIATA() As String
			Get
				Return ResourceManager.GetString("STRUTTURA_NON_ASSOCIATA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property STRUTTURA_SERRA_NON_ASSEGNATA() As String
			Get
				Return ResourceManager.GetString("STRUTTURA_SERRA_NON_ASSEGNATA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property T_mandata_C() As String
			Get
				Return ResourceManager.GetString("T_mandata_C", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "TERMINALE_DI_EMISSIONE_0_1" are separate.
		''' </summary>
		Friend ReadOnly Property Terminale() As String
			Get
				Return ResourceManager.GetString("Terminale", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The "_0_1" suffix is ordinary key text.
		''' </summary>
		Friend ReadOnly Property TERMINALE_DI_EMISSIONE_0_1() As String
			Get
				Return ResourceManager.GetString("TERMINALE_DI_EMISSIONE_0_1", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ti_permette_di_spostare_lo_sfo() As String
			Get
				Return ResourceManager.GetString("Ti_permette_di_spostare_lo_sfo", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Tipologia() As String
			Get
				Return ResourceManager.GetString("Tipologia", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Upper-case key.
		''' </summary>
		Friend ReadOnly Property TITOLO_DELLA_STAMPA() As String
			Get
				Return ResourceManager.GetString("TITOLO_DELLA_STAMPA", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Totale() As String
			Get
				Return ResourceManager.GetString("Totale", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Trasla_copertura() As String
			Get
				Return ResourceManager.GetString("Trasla_copertura", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' "Trasla_in_" keys differ only in their axis letter.
		''' </summary>
		Friend ReadOnly Property Trasla_in_X() As String
			Get
				Return ResourceManager.GetString("Trasla_in_X", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Y-axis counterpart.
		''' </summary>
		Friend ReadOnly Property Trasla_in_Y() As String
			Get
				Return ResourceManager.GetString("Trasla_in_Y", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Z-axis counterpart.
		''' </summary>
		Friend ReadOnly Property Trasla_in_Z() As String
			Get
				Return ResourceManager.GetString("Trasla_in_Z", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Lower-case text key, separate from the image under "find".
		''' </summary>
		Friend ReadOnly Property trova() As String
			Get
				Return ResourceManager.GetString("trova", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and the next differ only by the trailing underscore.
		''' </summary>
		Friend ReadOnly Property Tutti_i_layer_sono_invisibili() As String
			Get
				Return ResourceManager.GetString("Tutti_i_layer_sono_invisibili", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' The trailing underscore makes this a separate entry from the key above.
		''' </summary>
		Friend ReadOnly Property Tutti_i_layer_sono_invisibili_() As String
			Get
				Return ResourceManager.GetString("Tutti_i_layer_sono_invisibili_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Tutti_i_layer_sono_protetti_da() As String
			Get
				Return ResourceManager.GetString("Tutti_i_layer_sono_protetti_da", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property U_0_DOPPIO_CLIC_per_modificare() As String
			Get
				Return ResourceManager.GetString("U_0_DOPPIO_CLIC_per_modificare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "Unisci_due_pareti" are separate.
		''' </summary>
		Friend ReadOnly Property Unione_di_due_pareti() As String
			Get
				Return ResourceManager.GetString("Unione_di_due_pareti", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Unisci_due_pareti() As String
			Get
				Return ResourceManager.GetString("Unisci_due_pareti", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "à".
		''' </summary>
		Friend ReadOnly Property Unità_immobiliare() As String
			Get
				Return ResourceManager.GetString("Unità_immobiliare", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image counterpart of "lock_161".
		''' </summary>
		Friend ReadOnly Property unlock_161() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("unlock_161", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Valore_di_lunghezza_di_cattura() As String
			Get
				Return ResourceManager.GetString("Valore_di_lunghezza_di_cattura", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Vaso_d_espansione() As String
			Get
				Return ResourceManager.GetString("Vaso_d_espansione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "à".
		''' </summary>
		Friend ReadOnly Property Velocità_max_fluido() As String
			Get
				Return ResourceManager.GetString("Velocità_max_fluido", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "à".
		''' </summary>
		Friend ReadOnly Property Velocità_v() As String
			Get
				Return ResourceManager.GetString("Velocità_v", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Ventilconvettore() As String
			Get
				Return ResourceManager.GetString("Ventilconvettore", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Verso_dispersione() As String
			Get
				Return ResourceManager.GetString("Verso_dispersione", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "Visibile_non_visibile" are separate.
		''' </summary>
		Friend ReadOnly Property Visibile() As String
			Get
				Return ResourceManager.GetString("Visibile", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Visibile_non_visibile() As String
			Get
				Return ResourceManager.GetString("Visibile_non_visibile", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Image under "visualizza", separate from the "Visualizza_…" text keys.
		''' </summary>
		Friend ReadOnly Property visualizza() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("visualizza", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Visualizza_il_file_IFC_nel_vis() As String
			Get
				Return ResourceManager.GetString("Visualizza_il_file_IFC_nel_vis", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Visualizza_la_struttura_in_3D() As String
			Get
				Return ResourceManager.GetString("Visualizza_la_struttura_in_3D", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' This key and "…la_griglia" differ only in the last word.
		''' </summary>
		Friend ReadOnly Property Visualizza_Nasconde_i_righelli() As String
			Get
				Return ResourceManager.GetString("Visualizza_Nasconde_i_righelli", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Companion of the key above.
		''' </summary>
		Friend ReadOnly Property Visualizza_Nasconde_la_griglia() As String
			Get
				Return ResourceManager.GetString("Visualizza_Nasconde_la_griglia", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Visualizza_una_descrizione_del() As String
			Get
				Return ResourceManager.GetString("Visualizza_una_descrizione_del", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Visualizzazione_Alt_R() As String
			Get
				Return ResourceManager.GetString("Visualizzazione_Alt_R", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Vuoi_allineare_le_strutture_es() As String
			Get
				Return ResourceManager.GetString("Vuoi_allineare_le_strutture_es", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Vuoi_aprire_il_file_prodotto_i() As String
			Get
				Return ResourceManager.GetString("Vuoi_aprire_il_file_prodotto_i", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Contains "ù".
		''' </summary>
		Friend ReadOnly Property Vuoi_di_più_Scopri_la_potenza_() As String
			Get
				Return ResourceManager.GetString("Vuoi_di_più_Scopri_la_potenza_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Independent entry.
		''' </summary>
		Friend ReadOnly Property Vuoi_importare_il_file() As String
			Get
				Return ResourceManager.GetString("Vuoi_importare_il_file", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Trailing underscore included.
		''' </summary>
		Friend ReadOnly Property Vuoi_lasciare_una_copia_degli_() As String
			Get
				Return ResourceManager.GetString("Vuoi_lasciare_una_copia_degli_", resourceCulture)
			End Get
		End Property

		''' <summary>
		''' Last member of the alphabetical run.
		''' </summary>
		Friend ReadOnly Property WarningHS() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("WarningHS", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The image members from here on are not in alphabetical order; declaration order has no
		''' effect on lookup.
		''' </summary>
		Friend ReadOnly Property _023_Tip_16x16_72() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("_023_Tip_16x16_72", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property generica_TV() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("generica_TV", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property limiti_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("limiti_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property espandi_selezione_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("espandi_selezione_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' This key and "comprimi_16" are separate images.
		''' </summary>
		Friend ReadOnly Property espandi_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("espandi_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Counterpart of the image above.
		''' </summary>
		Friend ReadOnly Property comprimi_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("comprimi_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key, separate from "aggiungi_livello".
		''' </summary>
		Friend ReadOnly Property aggiungi_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("aggiungi_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property zone_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("zone_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property taglia_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("taglia_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property ruota_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("ruota_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key, separate from the text "Modifica".
		''' </summary>
		Friend ReadOnly Property modifica_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("modifica_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key, separate from "Lightbulb_16x16".
		''' </summary>
		Friend ReadOnly Property lampadina() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("lampadina", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property esempi_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("esempi_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key "elimina_16", distinct from "elimina_161".
		''' </summary>
		Friend ReadOnly Property elimina_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("elimina_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property edificio_16() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("edificio_16", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Separate image from "chiudi_ricerca".
		''' </summary>
		Friend ReadOnly Property chiudi_ricerca_trasp() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("chiudi_ricerca_trasp", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property aggiungi_livello() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("aggiungi_livello", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image key.
		''' </summary>
		Friend ReadOnly Property aggetti_ostacolo() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("aggetti_ostacolo", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image under "Pilastro", separate from the text "Nuovo_pilastro".
		''' </summary>
		Friend ReadOnly Property Pilastro() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("Pilastro", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Image under "Parapetto", separate from the text "Nuovo_parapetto".
		''' </summary>
		Friend ReadOnly Property Parapetto() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("Parapetto", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Upper-case image key.
		''' </summary>
		Friend ReadOnly Property GRONDA() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("GRONDA", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' Upper-case image key without separators.
		''' </summary>
		Friend ReadOnly Property ATTACCOALLAPARETE() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("ATTACCOALLAPARETE", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

		''' <summary>
		''' The last image accessor; like every other image member it returns Nothing when the key
		''' is absent and throws InvalidCastException when the entry is not a Bitmap.
		''' </summary>
		Friend ReadOnly Property COLMO() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("COLMO", resourceCulture)
				Return CType(obj, System.Drawing.Bitmap)
			End Get
		End Property

	End Module
End Namespace
