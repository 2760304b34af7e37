Option Strict Off
Option Explicit On
Namespace PMT
''' <summary>
''' Module members are Shared, so there is one copy of each field for the whole process. Every
''' window reads and writes that copy without a "Local." prefix inside namespace PMT. No field has
''' an initializer, so each is Nothing until some code assigns it, and a window that reads one
''' before then gets Nothing.
''' </summary>
Module Local
	' globale variablen
	
	Public Kultur As Object
	''' <summary>
	''' Every field is typed As Object, so the compiler accepts any value assigned to it, string or
	''' not. A value of the wrong kind only fails where a reader converts it. Option Strict is set
	''' per file: a reader file with Option Strict On needs CStr or similar before passing one of
	''' these where a String is expected, while a file with Option Strict Off converts at run time.
	''' </summary>
	Public strAppName As Object
	''' <summary>
	''' The str and stra prefixes are part of each name, so this field has no stra twin:
	''' straFlowProduction would be a separate, undeclared identifier, and a reader that swaps the
	''' prefix gets a compile error.
	''' </summary>
	Public strFlowProduction As Object
	Public strFrueherproduzieren As Object
	Public strMEinPeriode As Object
	Public strBestimmungdesPrioritaetswerts As Object
	''' <summary>
	''' Fields that share a stem, such as strLagerkostenanstieg here and strLagerkosten further
	''' down, are unrelated. A reader that searches or matches on the shorter name also finds the
	''' longer one, so such matches must use the full name.
	''' </summary>
	Public strLagerkostenanstieg As Object
	Public strLagerdauer As Object
	Public strEntfallendeRuestkosten As Object
	''' <summary>
	''' Nothing in this module reads or writes any of these fields. The order of declaration
	''' therefore carries no meaning, and assigning them in any order ends in the same state.
	''' </summary>
	Public strVerlagerungsmenge As Object
	''' <summary>
	''' VB compares identifiers without regard to case, so the stra prefix sets these apart from the
	''' str names by spelling alone. A new name must differ from every existing one ignoring case,
	''' or the module no longer compiles.
	''' </summary>
	Public straNippa As Object
	Public strWeitereEinstellungen As Object
	''' <summary>
	''' straDDLTFALT differs from straDDLT below only by its tail. It is also separate from
	''' strtooltipDDLTFalt near the end, because the prefixes differ even though the tails match
	''' when case is ignored.
	''' </summary>
	Public straDDLTFALT As Object
	Public straDDLT As Object
	Public straCompPoisson As Object
	''' <summary>
	''' strasqpol, strasspol and stratSpol each differ from another by a single letter. Every one of
	''' these spellings is declared, so a typo among them still compiles and quietly reads the wrong
	''' field.
	''' </summary>
	Public strasqpol As Object
	Public strasspol As Object
	Public stratSpol As Object
	''' <summary>
	''' In the simul trio, stratSsimul and strasSsimul differ only in their fifth letter, t against
	''' s. A new name such as strassSimul would equal strasSsimul when case is ignored, and the
	''' module would no longer compile.
	''' </summary>
	Public strasqsimul As Object
	Public stratSsimul As Object
	Public strasSsimul As Object
	Public straService As Object
	Public straEFDiskr As Object
	Public straStaticUncertainty As Object
	Public straStaticUncertaintyRollend As Object
	Public straStaticDynamic As Object
	Public strasqPoisson As Object
	Public straCONWIP As Object
	Public straKANBAN As Object
	Public straFLMM1BL As Object
	Public straABC As Object
	Public straFLBlumen As Object
	Public straTRASUB1 As Object
	Public straMarkov As Object
	''' <summary>
	''' The digit is simply part of the name, not an index into straMarkov, and no straMarkov2 is
	''' declared. Writing straMarkov(3) compiles under Option Strict Off, but it late-binds on the
	''' object held in straMarkov and does not reach this field.
	''' </summary>
	Public straMarkov3 As Object
	Public straFMSStat As Object
	Public straFMSMVA As Object
	Public straLoskon As Object
	Public straBstMeng As Object
	Public straMehrlos As Object
	Public straDynLex As Object
	Public straSilvMeal As Object
	Public straZeitreih As Object
	Public straExpoGL1 As Object
	''' <summary>
	''' This is spelled Gl where the line above has GL. The two are still different fields because
	''' of the digit, but a reader writing straExpoGL2 reaches this same field, since case is
	''' ignored.
	''' </summary>
	Public straExpoGl2 As Object
	Public straHolt As Object
	Public straWinters As Object
	Public straUniloc As Object
	Public straSFLP As Object
	Public straTRPROB As Object
	
	''' <summary>
	''' Reassigning any field at run time only affects reads made afterwards. A control or string
	''' that already took the earlier value keeps it.
	''' </summary>
	Public strAktuelleLoesung As Object
	''' <summary>
	''' These are public fields, not properties, so no code runs when one is set. Controls showing
	''' an earlier value are not notified, and Windows Forms data binding, which binds to
	''' properties, cannot bind to them directly.
	''' </summary>
	Public strwurdehinzugefuegt As Object
	Public strMenuZeichen As Object
	Public strNumAngebotsorte As Object
	Public strBitteSenden As Object
	''' <summary>
	''' A number stored in one of these Object fields is boxed. A reader under Option Strict On
	''' needs CInt, CDbl or similar before using it in arithmetic, and converting a stored
	''' non-numeric string that way throws InvalidCastException.
	''' </summary>
	Public strAnzahlKnoten As Object
	''' <summary>
	''' stran is the same identifier as strAn or STRAN, so adding either as a new field is a
	''' duplicate declaration.
	''' </summary>
	Public stran As Object
	
	''' <summary>
	''' The blank lines around strFarben group nothing. Every field in the module has the same
	''' Public scope and lifetime, wherever it stands.
	''' </summary>
	Public strFarben As Object
	
	Public strDenrestlichenVariablenindenunmarkierten1 As Object
	''' <summary>
	''' The trailing 1 and 2 make two independent fields. A reader that shows them as one message
	''' has to join the two itself, for example with &amp; between them, and must assign both for
	''' the whole text to appear.
	''' </summary>
	Public strDenrestlichenVariablenindenunmarkierten2 As Object
	Public strLizensierung As Object
	Public strEndeder As Object
	Public strGroessePosition As Object
	''' <summary>
	''' Is Nothing tests whether a field has been assigned. Under Option Strict On, comparing an
	''' Object operand with = does not compile, so a reader file with that setting must convert the
	''' field before such a comparison.
	''' </summary>
	Public strNein As Object
	Public strBeidseitig As Object
	Public strNeuereVersionverfuegbar As Object
	Public strFontsize As Object
	Public strGraphikformat As Object
	Public strIhreVersionistAktuell As Object
	''' <summary>
	''' strnumNachfragerorte, with an r before orte, is separate from strAnzahlNachfrageorte further
	''' down, which has none. The two are not aliases, and both the num and Anzahl variants must be
	''' assigned if both are read.
	''' </summary>
	Public strnumNachfragerorte As Object
	Public strTrennzeichen As Object
	Public strAnbieter As Object
	''' <summary>
	''' strNachfrager differs from strNachfrage below only by its final r. Each spelling is
	''' declared, so dropping or adding that letter compiles and silently switches fields.
	''' </summary>
	Public strNachfrager As Object
	Public strOben As Object
	Public strLinks As Object
	Public strBreite As Object
	Public strHoehe As Object
	
	''' <summary>
	''' strSkalierenJaNein, strSkalierungJa, strSkalierungNein and strSkalierung are four separate
	''' fields. Setting strSkalierung assigns none of the other three.
	''' </summary>
	Public strSkalierenJaNein As Object
	Public strSkalierungJa As Object
	Public strSkalierungNein As Object
	Public strSkalierung As Object
	Public strGanttFarbe As Object
	Public strZeichengroesseHauptMenu As Object
	Public strZeichengroesseTooltipinKachel As Object
	Public strZeichengroesseSubmenu As Object
	Public strUseTiles As Object
	
	Public strDynamicLotsizing As Object
	
	Public strTransportkosten As Object
	Public strStandorte As Object
	Public strFixkosten As Object
	''' <summary>
	''' strAnzahlNachfrageorte and strAnzahlStandorte below share the Anzahl start with many fields
	''' across the module. Each is its own Object, so a count-like name gives no guarantee that a
	''' number is stored there.
	''' </summary>
	Public strAnzahlNachfrageorte As Object
	Public strAnzahlStandorte As Object
	Public strKeinezulaessigeLoesungGesamtkapazitaet As Object
	Public strNachfrage As Object
	Public strKapazitaet As Object
	
	''' <summary>
	''' Set is a reserved word in Visual Basic. The str prefix makes strSet an ordinary identifier,
	''' while the bare word could only name a field if written in square brackets.
	''' </summary>
	Public strSet As Object
	Public strZeigeBerechnungen As Object
	Public strAllesAnzeigen As Object
	Public strBedarfsort As Object
	
	Public strAnzahlBedarfszentren As Object
	Public strKoordinatendesLieferanten As Object
	
	Public strBeschaffungstransportkostensatz As Object
	Public strAbsatztransportkostensatz As Object
	''' <summary>
	''' strXKoordinaten and strYKoordinaten differ in one letter. Assigning one leaves the other
	''' Nothing.
	''' </summary>
	Public strXKoordinaten As Object
	Public strYKoordinaten As Object
	Public strNachfragemengederBedarfsorte As Object
	
	Public strGesamtTransportkosten As Object
	Public strNeuerStandort As Object
	Public strEntfernungen As Object
	Public strSchwerpunkt As Object
	Public strGesamtbedarf As Object
	''' <summary>
	''' strLieferant is separate from strKoordinatendesLieferanten above. A longer name that
	''' contains a shorter one is never an alias for it.
	''' </summary>
	Public strLieferant As Object
	
	''' <summary>
	''' straNEH is separate from strtooltipAblaufNEH in the tooltip group, and straAblauf below is
	''' separate from strtooltipAblauf. A window that uses both the plain and the tooltip text must
	''' read, and have someone assign, each field.
	''' </summary>
	Public straNEH As Object
	
	Public straAblauf As Object
	Public straEditor As Object
	
	Public straFLABGL As Object
	Public straMPM0 As Object
	Public straMPM1 As Object
	Public straMPM2 As Object
	Public straMPM3 As Object
	''' <summary>
	''' The trailing a makes straMPM3a distinct from straMPM3. A new straMPM3A would clash with
	''' straMPM3a, since case is ignored.
	''' </summary>
	Public straMPM3a As Object
	
	Public strAnzahlRessourcen As Object
	Public strPruefe As Object
	''' <summary>
	''' strSchrittweise here and strSchrittweite further down differ by one letter. Both are
	''' declared, so a slip between them compiles.
	''' </summary>
	Public strSchrittweise As Object
	
	Public strNochnichtalleVorgaengerbeendet As Object
	Public stristbereitsinMengeAn As Object
	''' <summary>
	''' stristbereitsinMengeAn and stristbereitsinMengeCn differ only in the letter before n, as do
	''' the three strinMenge…einfuegen fields below. Each of these must be read by its exact letter.
	''' </summary>
	Public stristbereitsinMengeCn As Object
	Public strAlleVorgaengerbeendet As Object
	
	Public strKontenvergroessern As Object
	Public strLOZlang As Object
	''' <summary>
	''' strKOZlang and strLOZlang are separate from the shorter strKOZ and strLOZ declared further
	''' down. Assigning the short form leaves the lang form Nothing.
	''' </summary>
	Public strKOZlang As Object
	Public strAnzahldirekterNachfolger As Object
	Public strinMengeAneinfuegen As Object
	Public strinMengeCneinfuegen As Object
	Public strinMengeDneinfuegen As Object
	''' <summary>
	''' straufRessource starts with the same four letters as the stra fields. A search for
	''' stra-prefixed names therefore also matches it, along with strajohn2 and stralingl.
	''' </summary>
	Public straufRessource As Object
	Public strEinplanungvon As Object
	Public strAktuelleMengenfuert As Object
	Public strwirdinMengeDneingefuegt As Object
	Public strKontenverkleinern As Object
	Public strAnzahlArbeitsgaenge As Object
	Public strAGRessource As Object
	Public strRessourcenbedarf As Object
	''' <summary>
	''' strGamma, strGammaverteilung and strgammaverteilteNachfrage are three unrelated fields. Only
	''' the exact name selects one of them.
	''' </summary>
	Public strGamma As Object
	Public strKapazitaetsueberschreitungderRessource As Object
	Public strKriterium As Object
	
	Public strFolgendeArbeitsgaengehabenwederVorgaengernochNachfolger As Object
	Public strAngabederRessourcennummerfehlt As Object
	Public strDieVorgaengemuesseninaufsteigenderReihenfolgenumeriertsein As Object
	Public strBelastungderRessourceAnzeigen As Object
	
	Public strDauer As Object
	Public strTimeLag As Object
	Public strAktuellenGraphenloeschen As Object
	Public strEinPfeile As Object
	
	Public strVorranggraph As Object
	Public strEinplanbareAE As Object
	Public strSortierungderArbeitselemente As Object
	Public strSortierkriterium As Object
	Public strElementzeitKriterium As Object
	Public strPositionswert As Object
	Public strAnzahlNachfolger As Object
	Public strVorgangsindex As Object
	Public strBandwirkungsgrad As Object
	Public strListederArbeitselemente As Object
	Public strStationszeit As Object
	Public strLeerzeit As Object
	Public strZugeordnet As Object
	''' <summary>
	''' strAE is separate from strEinplanbareAE above. Short tails like this can easily collide when
	''' case is ignored, so check any new short name against the whole module.
	''' </summary>
	Public strAE As Object
	Public strverbleibendeZeit As Object
	Public strzugeordnetzurStation As Object
	Public strPeriodenlaenge As Object
	Public strTaktzeit As Object
	Public strProduktionsmenge As Object
	Public strArbeitselement As Object
	Public strAnzahlArbeitselemente As Object
	''' <summary>
	''' straWarte carries the stra prefix in a run of str fields. Moving a declaration within the
	''' module changes nothing, but renaming it to strWarte would break every reader.
	''' </summary>
	Public straWarte As Object
	Public strKOZ As Object
	Public strLOZ As Object
	Public strAuftragsindex As Object
	Public strKennzahl As Object
	Public strAnzahlKunden As Object
	Public strVerspaetungen As Object
	Public strMaximalAnzahlKunden As Object
	Public strWunschtermin As Object
	Public strAnzahlParallelerServer As Object
	Public strBedienrate As Object
	Public strWahrscheinlichkeitsverteilungderAnzahlKunden As Object
	Public strVarianzderBedienzeit As Object
	Public strModelltyp As Object
	Public strMittlererBestandwartendundinArbeit As Object
	''' <summary>
	''' strEndeIst, strEndeSoll, strEnde and strEndeder are four separate fields. None is derived
	''' from another.
	''' </summary>
	Public strEndeIst As Object
	Public strzufruehfertig As Object
	Public strVerschiebeAuftrag As Object
	Public strindieMengeJ As Object
	Public strAnkunftstermin As Object
	Public strEndeSoll As Object
	''' <summary>
	''' strFertig is separate from strzufruehfertig above. Code that changes one text does not
	''' affect the other.
	''' </summary>
	Public strFertig As Object
	Public strSchritt3Auftrageddienichtnachdemersten As Object
	Public strMittlereDurchlaufzeit As Object
	''' <summary>
	''' This name holds a non-ASCII letter, while neighbours such as strVerspaetung write ae.
	''' strMittlereVerspaetung would be a different, undeclared identifier. The file must be kept in
	''' an encoding that preserves the letter, or the declaration and its references stop matching.
	''' </summary>
	Public strMittlereVerspätung As Object
	Public strDieAnkunftstermineallerAuftraegesindgleich As Object
	Public strSchritt1StartreihenfolgeLieferterminregel As Object
	Public strSchritt2BestimmedenerstenverspaetetenAuftrag As Object
	Public strAktuelleMengeR As Object
	Public strVerspaetung As Object
	Public strAnzahlzufruehfertiggestellterAuftraege As Object
	''' <summary>
	''' This name also uses the non-ASCII letter, while strVerspaetung two lines up and
	''' strAnzahlVerspaeteterAuftraege below write ae. Each reader must match the spelling of the
	''' field it means.
	''' </summary>
	Public strMaximaleVerspätung As Object
	Public strAnzahlVerspaeteterAuftraege As Object
	Public strMittlereTerminabweichung As Object
	Public strMittlererBestandnachFertigstellung As Object
	Public strAuftragsposition As Object
	Public strVerfahrenvonHodgson As Object
	Public strRang As Object
	Public strZykluszeit As Object
	Public strReihenfolge As Object
	''' <summary>
	''' strAnzahlAuftraege, strAuftraege and strAuftrag below are three fields. The plural and
	''' singular are not linked.
	''' </summary>
	Public strAnzahlAuftraege As Object
	Public strSchritt As Object
	Public strAuftrag As Object
	Public strMaschine As Object
	Public strAuftraege As Object
	Public strAnkunft As Object
	Public strAnkunftsZeiten As Object
	Public strOptimaleReihenfolge As Object
	
	''' <summary>
	''' The five Gantt chart action fields here are separate from strGanttChart, strGanttFarbe,
	''' strGanttSpaetest and strGanttFruehest elsewhere. Each one must be assigned on its own.
	''' </summary>
	Public strGanttChartDrucken As Object
	Public strGanttChartKopieren As Object
	Public strGanttChartSpeichern As Object
	Public strZeichenverkleinern As Object
	Public strZeichenvergroessern As Object
	
	Public strNetzplan As Object
	Public strVorgang As Object
	Public strVorwaerts As Object
	Public strRueckwaerts As Object
	Public strPufferzeiten As Object
	Public strWunschtermindesProjektseingeben As Object
	
	''' <summary>
	''' The name contains termin twice and must be used as written. A reader that writes a shorter
	''' form fails to compile, because no such field is declared.
	''' </summary>
	Public strEndtermintermindesProjektseingeben As Object
	Public strKeinNachfolgervorhanden As Object
	Public strNachfolger As Object
	Public strMindestabstand As Object
	
	''' <summary>
	''' strKeinVorgaengervorhanden is separate from strKeineVorgaenger further down and from
	''' strVorgaenger. Three similar names give three independent values.
	''' </summary>
	Public strKeinVorgaengervorhanden As Object
	Public strobenfruntensp As Object
	Public strFruehest As Object
	Public strSpaetest As Object
	Public strBeides As Object
	
	Public strFAZ As Object
	Public strFEZ As Object
	Public strSAZ As Object
	Public strSEZ As Object
	Public strGP As Object
	
	Public strProduktionszentren As Object
	Public strMasterPlanning As Object
	Public strTransportproblem As Object
	Public straDijkstra As Object
	''' <summary>
	''' stralingl and strajohn2 sit among str fields. strajohn2 ends in 2, but neither strajohn nor
	''' strajohn1 is declared.
	''' </summary>
	Public stralingl As Object
	Public strBeispiel As Object
	Public strKnoten As Object
	Public strNeueEntfernung As Object
	Public straDISPOSTF As Object
	Public strajohn2 As Object
	Public strAlteEntfernung As Object
	Public straInst1 As Object
	Public strBruttobedarf As Object
	Public strNettobedarf As Object
	Public strEntfernung As Object
	Public strNaechstgelegener As Object
	Public strEndkuerzesteEntfernung As Object
	Public strSuchealledirektenNachfolgervon As Object
	Public strMarkierteKnoten As Object
	Public strAktuellMarkierteKnoten As Object
	Public strMethode As Object
	Public strStartknoten As Object
	Public strKapazitaetsbedarf As Object
	Public strGroessterKapazitaetsbedarf As Object
	Public strBedarffuerAufloesung As Object
	Public strFixedCoverage As Object
	Public strFesteLosgroesse As Object
	Public strIteration As Object
	Public strBedarfsaufloesung As Object
	''' <summary>
	''' strDispBestand is separate from strDisponiblerBestand in a multi-field line further down.
	''' The shorter name is not a shorthand that reaches the longer field.
	''' </summary>
	Public strDispBestand As Object
	Public strAnfangsbestand As Object
	Public strGeplanteAuftragsankuenfte As Object
	Public strVorlaufzeitzuhoch As Object
	Public strErhoehe As Object
	Public strPrimaerbedarf As Object
	Public strErgebnis As Object
	Public strMehrverbrauch As Object
	Public strZuwenigKnoten As Object
	Public strAufErhoeheauf As Object
	Public strDispstufe As Object
	Public strDirektbedarfskoeffizienten As Object
	Public strReichweite As Object
	Public strVorlaufzeiten As Object
	Public strNummerdesStartknotenseingeben As Object
	Public strVorgaenger As Object
	Public strKeineVorgaenger As Object
	''' <summary>
	''' strWIP is separate from straCONWIP. A field name ending in another field's name is not
	''' linked to it.
	''' </summary>
	Public strWIP As Object
	Public strRessourcenbelastung As Object
	Public strDispositionsstufen As Object
	Public strLosgroessenverfahren As Object
	Public strRessource As Object
	Public strVorlaufzeit As Object
	''' <summary>
	''' strVergroessern and strVerkleinern are separate from strZeichenvergroessern and
	''' strZeichenverkleinern above. Assigning the short pair leaves the longer pair unset.
	''' </summary>
	Public strVergroessern As Object
	Public strNormal As Object
	Public strAnpassen As Object
	Public strVerkleinern As Object
	Public strGozintograph As Object
	Public strGraph As Object
	Public strBearbeiten As Object
	Public strKnoteneinfuegen As Object
	Public strKnotenloeschen As Object
	Public strPfeileinfuegen As Object
	Public strPfeilloeschen As Object
	
	''' <summary>
	''' strFalscheEingabedatei is separate from strFehlerinderEingabedatei further down. Both can be
	''' read independently, and each must be assigned to carry text.
	''' </summary>
	Public strFalscheEingabedatei As Object
	
	Public strTechnologiematrix As Object
	Public strHilfe As Object
	''' <summary>
	''' strHilfe, strHilfeEinstellungen and strHilfeKachel are three fields. strAnsicht below is
	''' also separate from strAnsichtToolStripMenuItem near the end.
	''' </summary>
	Public strHilfeEinstellungen As Object
	Public strHilfeKachel As Object
	Public strAnsicht As Object
	
	Public strSummederSaisonfaktoren As Object
	Public strSaisonfaktorenmuessengroesseralsnullsein As Object
	
	Public strStartwerte As Object
	Public strBeobachtungswert As Object
	Public strSensitivitaetsanalyse As Object
	Public strBinwidthPlus As Object
	''' <summary>
	''' strBinwidthPlus and strBinwidthMinus are a pair of independent fields. Each is Nothing until
	''' its own assignment.
	''' </summary>
	Public strBinwidthMinus As Object
	Public strGanttSpaetest As Object
	Public strGanttFruehest As Object
	Public strMittlererquadrierterFehler As Object
	Public strPrognosewerte As Object
	Public stry1werte As Object
	''' <summary>
	''' The digit inside stry1werte and stry2werte is part of each name. No array or index connects
	''' the two.
	''' </summary>
	Public stry2werte As Object
	Public strFehler As Object
	Public strPrognose As Object
	''' <summary>
	''' strStartwert, strStartwerte above and strStartwertderTabelle further down are three fields.
	''' Singular, plural and extended forms are not linked.
	''' </summary>
	Public strStartwert As Object
	Public strFehlerhafteEingabe As Object
	Public strDieexterneDateiexistiertnicht As Object
	''' <summary>
	''' strDateiende and strDateiendeerreicht further down are separate. The longer name is not
	''' filled from the shorter one.
	''' </summary>
	Public strDateiende As Object
	Public strSteigung As Object
	Public strEswirdkeineSaisonanalysedurchgefuehrt As Object
	Public strGesamtvariation As Object
	Public strAutokorrelationsfunktion As Object
	Public strAutokorrelationskoeffizient As Object
	Public strZeitverschiebung As Object
	''' <summary>
	''' The ß here must also survive any re-encoding of this file. This name lacks the t that
	''' strMultiplesBestimmtheitsmaß has, so readers must copy each spelling exactly, and
	''' strBestimmheitsmass would not resolve to this field.
	''' </summary>
	Public strBestimmheitsmaß As Object
	Public strSumofSquaresoftheestimate As Object
	Public strBerechnungderTrendgeraden As Object
	Public strAchsenabschnitt As Object
	Public strSaisonfaktoren As Object
	Public strBeobachtungen As Object
	
	''' <summary>
	''' strWerte and strWert are separate fields, as are strProdukt and strProdukte, and strBeispiel
	''' and strBeispiele. Assigning one leaves the other untouched, so a reader using the wrong one
	''' of a pair gets Nothing or a different text.
	''' </summary>
	Public strWerte As Object
	''' <summary>
	''' strAutokorrelation is separate from strAutokorrelationsfunktion and
	''' strAutokorrelationskoeffizient above. A shared stem does not share a value.
	''' </summary>
	Public strAutokorrelation As Object
	Public strVarianz As Object
	
	Public strAnzahlSaisonPerioden As Object
	Public strStueck As Object
	Public strMaximaleAnzahlvonPeriodenerreicht As Object
	Public strHeuristik As Object
	''' <summary>
	''' In is a reserved word in Visual Basic. Only the str prefix keeps strIn usable as a plain
	''' field name.
	''' </summary>
	Public strIn As Object
	''' <summary>
	''' This name combines ö and ß, so both letters must survive any change to this file's encoding.
	''' Readers must also copy it with those letters rather than oe or ss.
	''' </summary>
	Public strLosvergrößerungnichtsinnvoll As Object
	
	Public strBedarfsmengen As Object
	Public strBedarf As Object
	Public strLUC As Object
	Public strProduktionsperiode As Object
	Public strBedarfsperiode As Object
	Public strGanttChart As Object
	Public strUnzulaessigerProduktionsplan As Object
	Public strPositiveBedarfsmengefuerPeriode1eingeben As Object
	Public strAktuellerPlanungshorizont As Object
	
	Public strRuesten As Object
	Public strProduktionskosten As Object
	Public strBedarfinPeriode As Object
	Public strBearbeitungszeiten As Object
	Public strLosgroessen As Object
	''' <summary>
	''' The digit 1 sits inside the name and is part of it. Nothing about it holds or checks a
	''' number.
	''' </summary>
	Public strLosgroesseauf1gesetzt As Object
	Public strBelegungsdauerderAnlage As Object
	
	Public strEinproduktLosgroessen As Object
	Public strSummederRuestzeiten As Object
	Public strRuestkostenundRuestzeitensindNull As Object
	''' <summary>
	''' strRuestzeit is separate from strSummederRuestzeiten above and strRuestkosten below. A
	''' reader must pick the exact field it shows.
	''' </summary>
	Public strRuestzeit As Object
	Public strProdukte As Object
	Public strGemeinsamerZyklus As Object
	Public strRuestkosten As Object
	Public strEingabefehlerWertgroesserNull As Object
	Public strBeiunendlicherProduktionsgeschwindigkeitergibtsich As Object
	Public strmaximalerLagerbestand As Object
	Public strProduktionszyklus As Object
	Public strEingabefehlerAuslastung As Object
	Public strOptimaleLosgroessen As Object
	Public strLeerzeitderAnlageproZyklus As Object
	Public strLast As Object
	Public strHaeufigkeit As Object
	Public strProduktionsplan As Object
	Public strELSPLoesunggemeinsamerProduktionszyklus As Object
	Public strToptistnichtzulaessigDaherToptTmin As Object
	Public strDieGesamtauslastungistzuhoch As Object
	
	Public strZusammenfassung As Object
	Public strMarginaleWahrscheinlichkeiten As Object
	
	Public strBedarfsrate As Object
	Public strDurchlaufzeiten As Object
	Public strProduktionsraten As Object
	Public strAnzahlPaletten As Object
	Public strMaximaleAnzahlvonPalettenerreicht As Object
	Public strProduktionsratesteigtnichtmehr As Object
	Public strRandomYieldFaktoreingeben As Object
	Public strExternenSicherheitsbestandeingeben As Object
	Public strBildDrucken As Object
	Public strBildSpeichern As Object
	Public strBildkopieren As Object
	Public strCopy As Object
	Public strDrucken As Object
	Public strTEXKopieren As Object
	Public strEXCELSpeichern As Object
	Public strAMPLLokalSpeichern As Object
	Public strAMPLNeosSpeichern As Object
	Public strOnlineOptimieren As Object
	Public strOPLDateiLokalErzeugen As Object
	Public strTextDateien As Object
	Public strOptionen As Object
	''' <summary>
	''' End is a reserved word, so strEnde depends on its prefix too. strEnde is also separate from
	''' strEndeIst, strEndeSoll and strEndeder.
	''' </summary>
	Public strEnde As Object
	Public strBerechnen As Object
	Public strStart As Object
	Public strWeiter As Object
	Public strErgebnisse As Object
	Public strZwischenergebnisse As Object
	Public strPeriodenNachfragemenge As Object
	''' <summary>
	''' Despite the suffix, this is a plain Object field. Nothing in this module binds it to a menu
	''' item of that name, so renaming the control neither renames nor updates the field.
	''' </summary>
	Public strTabellenToolStripMenuItem As Object
	''' <summary>
	''' mnu is part of this field's name, so it is not a menu object. Calling menu members on it
	''' under Option Strict Off binds late to whatever value it holds, or throws
	''' NullReferenceException while it is Nothing.
	''' </summary>
	Public strmnuFehlToolStripMenuItem As Object
	Public strSigma As Object
	Public strLeadtime As Object
	Public strHoldingcost As Object
	Public strFehlmengenkosten As Object
	Public strSetupcost As Object
	
	''' <summary>
	''' strServicelevel is separate from straService and from strServicegradsoll, strServicegradist
	''' further down. None of these fields feeds another.
	''' </summary>
	Public strServicelevel As Object
	Public strBestellmenge As Object
	Public strBestellpunkt As Object
	Public strBestellzyklus As Object
	Public strBestellniveau As Object
	Public strUeberwachungszyklus As Object
	Public strDefizit As Object
	Public strVariationskoeffizient As Object
	Public strFehlbestand As Object
	Public strFehlmenge As Object
	Public strLagerbestand As Object
	Public strExakt As Object
	Public strSicherheitsfaktor As Object
	Public strSicherheitsbestand As Object
	Public strLagerkosten As Object
	Public strBestellkosten As Object
	Public strGesamtkosten As Object
	Public strnichtstandardisiert As Object
	Public strstandardisiert As Object
	''' <summary>
	''' ß in this name and oe in the next follow no single rule, so copy each name exactly as
	''' declared.
	''' </summary>
	Public strmußkleinerals1 As Object
	''' <summary>
	''' The trailing digits in strmußkleinerals1 and strmußgroesserals0 are part of the names and
	''' are not checked against any value.
	''' </summary>
	Public strmußgroesserals0 As Object
	Public strNachfrageinderWiederbeschaffungszeit As Object
	Public strEingabefehlerNumerischenWerteingeben As Object
	Public strDichtefunktionderPeriodennachfragemenge As Object
	Public strZuniedrigerServicegrad As Object
	Public strZuniedrigeFehlmengenkosten As Object
	''' <summary>
	''' strPFehlmenge is separate from strFehlmenge above and strFehlmengesoll further down. The
	''' extra P and suffix make these distinct fields.
	''' </summary>
	Public strPFehlmenge As Object
	Public strKosten As Object
	Public strLoesunggefunden As Object
	Public strmitDefizit As Object
	Public strStueckKosten As Object
	Public strDifferenzSminuss As Object
	Public strEingabedatenfehler As Object
	Public strVereinfachteNormalapproximation As Object
	Public strNormalapproximationTijmsGroenevelt As Object
	Public strNewtonRaphsonVerfahren As Object
	''' <summary>
	''' The ä must survive re-encoding, while the strMittlereZykluszeit-style neighbours here use
	''' plain letters. Copy the declared spelling exactly.
	''' </summary>
	Public strMittlereZykluslänge As Object
	Public strMittlereBestellmenge As Object
	Public strLagerbestandamPeriodenende As Object
	Public strAusgewaehlte As Object
	Public strExternerSBgeloescht As Object
	''' <summary>
	''' strBeispiele and strBeispiel1 to strBeispiel4 are five fields, in addition to strBeispiel
	''' declared earlier. The digits are not array indices, so code that loops over them must name
	''' each one.
	''' </summary>
	Public strBeispiele As Object
	Public strBeispiel1 As Object
	Public strBeispiel2 As Object
	Public strBeispiel3 As Object
	Public strBeispiel4 As Object
	''' <summary>
	''' Several fields share one Public statement here. Each name is still its own Object field, and
	''' splitting the line into separate statements changes nothing for readers.
	''' </summary>
	Public strAnzahlNachfrage As Object, strAnzahlWBZ As Object, strVerteilungderNachfragemenge As Object, strVerteilungderWiederbeschaffungszeit As Object
	Public strPruefen As Object, strNeu As Object
	Public strSummePLlfalsch As Object, strSummePDdfalsch As Object
	Public strWiederbeschaffungszeitennichtaufsteigend As Object, strPeriodennachfragemengennichtaufsteigend As Object
	Public strTabelle As Object, strGraphik As Object, strPeriodenNachfrage As Object, strNormalverteilung As Object, strDiskreteVerteilung As Object, strGammaverteilung As Object
	''' <summary>
	''' strErgebnissefürdieaktuelleWBZ carries ü and strErgebnisse is a separate field. Both
	''' spellings matter to readers.
	''' </summary>
	Public strSumPD As Object, strSumPL As Object, strNumBeob As Object, strRelHfgkt As Object, strStichprobenumfang As Object, strPeriode As Object, strNachfragemenge As Object, strFuer As Object, strErgebnissefürdieaktuelleWBZ As Object
	''' <summary>
	''' Both Stützstellen names in this statement use ü, while strAnzahlStuetzStellenLebensdauer
	''' further down writes ue. The two styles cannot be swapped.
	''' </summary>
	Public strMinimaleAnzahlStützstellen As Object, strMaximaleAnzahlStützstellen As Object, strBelastung As Object, strPeriodischeUeberwachung As Object
	Public strServicegradsoll As Object, strFehlmengesoll As Object, strServicegradist As Object, strVerteilungderAuftragsgroesse As Object, strAnzahlAuftragsgroesse As Object, strLambda As Object
	''' <summary>
	''' strAuftragsgroeßennichtaufsteigend mixes oe and ß in one name. Both must be reproduced
	''' exactly by readers.
	''' </summary>
	Public strSuchen As Object, strSumPA As Object, strSummePAafalsch As Object, strAnzahlWerte As Object, strAutomatischeAnzeige As Object, strWertenichtaufsteigend As Object, strSumPYyfalsch As Object, strAuftragsgroeßennichtaufsteigend As Object, strEingabefehlerGanzzahligenWerteingeben As Object
	Public strErwartungswertderFehlmengefSicherheitsbestand As Object, strFehlmengenwahrscheinlichkeitfSicherheitsbestand As Object, strSicherheitsbestandfErwartungswertdeFehlmenge As Object, strSicherheitsbestandfFehlmengenwahrscheinlichkeit As Object, strStandardabweichung As Object
	Public strStartwertderTabelle As Object, strSchrittweite As Object, strMittelwert As Object, strNachfrageverteilung As Object
	Public strExterneDatei As Object, strWartezeitverteilung As Object, strWartezeitproMengeneinheit As Object
	Public strGraphikAktualisieren As Object, strVerzoegerung As Object, strAutomatisch As Object
	Public strZugang As Object, strPhysischerBestand As Object, strPlannedOrderReceipts As Object, strBestellteMenge As Object, strDisponiblerBestand As Object, strNettobestand As Object, strWertePeriodeX As Object
	Public strKumulierteWerte As Object, strEntwicklungdesLagerbestands As Object
	''' <summary>
	''' This statement declares eleven fields. strgammaverteilteNachfrage begins lowercase and is
	''' still distinct from strGammaverteilung, and strRessourcenbedarfe is separate from
	''' strRessourcenbedarf.
	''' </summary>
	Public strgammaverteilteNachfrage As Object, strnormalverteilteNachfrage As Object, strdiskretverteilteNachfrage As Object, strexterneNachfrage As Object, strMenge As Object, strZeit As Object, strDaten As Object, strRessourcenbedarfe As Object, strSimulation As Object, strDiemaximaleSimulationsdaueristerreicht As Object, strBestellungenaq As Object
	Public strAktuelleBestellmenge As Object
	Public strLiefertermin As Object
	Public strDateiendeerreicht As Object
	Public strFehlerinderEingabedatei As Object
	Public strEingabewirdignoriert As Object
	''' <summary>
	''' strEingabe is separate from strFehlerhafteEingabe and strEingabewirdignoriert. A shared word
	''' in a name does not share a value.
	''' </summary>
	Public strEingabe As Object, strNachfrageWertenichtaufsteigend As Object, strCV As Object
	''' <summary>
	''' This single statement declares over a hundred fields. The case-insensitive uniqueness rule
	''' covers them too, so a new name anywhere in the module must be checked against this line as
	''' well. For instance, strAuslastung here sits beside strAuslastungen and must stay distinct
	''' from it.
	''' </summary>
	Public strReplikationen As Object, strAktuellesLos As Object, strOptAktuellesLos As Object, strDatei As Object, strOeffnen As Object, strSpeichern As Object, strOptimieren As Object, strLoesung As Object, strProduktion As Object, strcumProduktion As Object, strStdAbw As Object, strLosgroesse As Object, strVerfahren As Object, strNeuesLosinPeriode As Object, strLosreichweite As Object, strvon As Object, strbis As Object, strErlaubte As Object, strPeriodenanfang As Object, strPeriodenende As Object, strKostenproPeriode As Object, strAm As Object, strZyklenohneFehlbestand As Object, strZyklengesamt As Object, strPeriodenohneFehlbestand As Object, strPeriodengesamt As Object, strOptimaleLoesung As Object, strEingabefehlerDerServicegradistzuklein As Object, strMinimaleKosten As Object, strAnzahlProdukte As Object, strAnzahlStationen As Object, strAnzahlPerioden As Object, strAnzahlKarten As Object, strUnd As Object, strProtokoll As Object, strVersus As Object, strKarten As Object, strProduktionsrate As Object, strBearbeitungsrate As Object, strBearbeitungszeit As Object, strDurchlaufzeit As Object, strBestand As Object, strStationen As Object, strWarteschlangenlaenge As Object, strAuslastung As Object, strAuslastungen As Object, strVorwärtsrechnung As Object, strBerechnungderZugangsratenbeigegebenenBedienraten As Object, stristniemalsunbeschäftigt As Object, strBedienratederUpstreamStation As Object, strwartetaufKarteblockiert As Object, strleer As Object, strarbeitet As Object, strblockiert As Object, strKonfiguration As Object, strKartenVerteilung As Object, strAnteil As Object, strPuffer As Object, strBerechne As Object, strIstleer As Object, strPuffervorStation As Object, strRueckwaertsrechnung As Object, strBerechnungderBedienratenbeigegebenenZugangsraten As Object, strAnzahlStuetzStellenLebensdauer As Object, strAnzahlAggregate As Object, strKostenAusfallreparatur As Object, strKostenVorbeugendereparatur As Object, strVerteilungderLebensdauer As Object, strLebensdauernnichtaufsteigend As Object, strAusfaellein As Object, strReparaturkosten As Object, strKostenvorbeugendeInstandhaltung As Object, strKostenversusinstandhaltungsintervall As Object, stristniemalsblockiert As Object, strBedienratederDownstreamStation As Object, strProdukt As Object, strVerbrauchswert As Object, strKumulierte As Object, strAnzahl As Object, strMaximalePuffergroesse As Object, strPuffergroesse As Object, strUebergangsmatrix As Object, strAusfallrate As Object, strReparaturrate As Object, strVereinfacht As Object, strVollstaendig As Object, strZustand As Object, strAnkunftsrate As Object, strUnendlich As Object, strBlockierung As Object, strMaximaleAnzahl As Object, strWert As Object, strBestimmungderAuslastungen As Object, strMittlereBearbeitungszeit As Object, strMaximaleProduktionsratederEngpaßstation As Object, strBestimmungderEngpaßstation As Object, strBestimmungderProduktionsraten As Object, strAnkunftswahrscheinlichkeit As Object, strAnzahlMaschinen As Object, strSummeWahrscheinlichkeitenfalsch As Object, strBerechnung As Object, strEngpaßstation As Object
	''' <summary>
	''' This field differs from strEingabefehlerNumerischenWerteingeben by grNull in the middle.
	''' Both are declared, so a reader that picks the wrong one still compiles.
	''' </summary>
	Public strEingabefehlerNumerischenWertgrNulleingeben As Object
	''' <summary>
	''' strBeobachtungswerte, strBeobachtungswert, strBeobachtungen and strBeobachtung below are
	''' four unrelated fields.
	''' </summary>
	Public strBeobachtungswerte As Object
	Public strunabhaengigeVariable As Object
	Public strabhaengigeVariable As Object
	Public strBeobachtung As Object
	Public strPrognosefehler As Object
	''' <summary>
	''' strStudentResiduen and strStudentDeletedResiduen are a pair of independent fields. Each
	''' needs its own assignment.
	''' </summary>
	Public strStudentResiduen As Object
	Public strStudentDeletedResiduen As Object
	Public strRegressionsfunktion As Object
	Public strAnalysederunabhaengigenVariablen As Object
	Public strKorrelation As Object
	Public strVarianzanalyse As Object
	Public strUrsache As Object
	Public strGesamt As Object
	Public strFreiheitsgrade As Object
	Public strMittel As Object
	Public strRegression As Object
	Public strVariable As Object
	Public strRegressionskoeffizient As Object
	Public strAusreisser As Object
	Public strPrognosegleichung As Object
	Public strVarMatrix As Object
	Public strAnzahlBeobachtungen As Object
	Public strAnzahlXvariablen As Object
	Public strMultiplesBestimmtheitsmaß As Object
	''' <summary>
	''' strmodifMultiplesBestimmtheitsmaß keeps the t and the ß of the line above. Both differ from
	''' strBestimmheitsmaß, which has no t.
	''' </summary>
	Public strmodifMultiplesBestimmtheitsmaß As Object
	Public strStandardabweichungPrognosefehler As Object
	Public strLinearUnabhaengig As Object
	Public strPrognosewerteToolStripMenuItem As Object
	Public strPrognosefehlerToolStripMenuItem As Object
	''' <summary>
	''' The trailing 1 belongs to this field's name. No unnumbered
	''' strXvariablenVerbergenToolStripMenuItem is declared.
	''' </summary>
	Public strXvariablenVerbergenToolStripMenuItem1 As Object
	Public strResiduenToolStripMenuItem As Object
	Public strAnsichtToolStripMenuItem As Object
	Public strAktuellerEinplanungszeitpunkt As Object
	Public strNaechsterVorgang As Object
	Public strtstarbestimmen As Object
	Public strVersucheinzuplanen As Object
	Public strEinzuplanen As Object
	Public strFruehesteEinplanungsperiode As Object
	Public strESjAnpassen As Object
	Public strNeueBelastung As Object
	Public strzulaessig As Object
	''' <summary>
	''' strnichtzulaessig contains the text of strzulaessig but is a separate field. A text search
	''' for strzulaessig also matches it.
	''' </summary>
	Public strnichtzulaessig As Object
	''' <summary>
	''' A field added to this tooltip group stays Nothing until something assigns it, so declaring
	''' it alone puts no text on any control. Joining a Nothing field with &amp; yields only the
	''' other operand, so a missing assignment shows up as a silently shortened message. Calling a
	''' member such as ToString on it throws NullReferenceException.
	''' </summary>
	Public strtooltipDiskreteStandortplanung As Object
	Public strtooltipKontinuierlicheStandortplanung As Object
	Public strtooltipFliessbandabstimmung As Object
	Public strtooltipZweiStationendetermTaktzeiten As Object
	Public strtooltipZweiStationenExpoTaktzeiten As Object
	Public strtooltipDreiStationenExpoTaktzeiten As Object
	Public strtooltipMStationenExpoTaktzeiten As Object
	Public strtooltipMStationenAllgTaktzeiten As Object
	Public strtooltipMStationenDekomposition As Object
	Public strtooltipApproximationbeschrPuffer As Object
	Public strtooltipSimulationbeschrPuffer As Object
	Public strtooltipKanbanSystem As Object
	Public strtooltipCONWIPSystem As Object
	Public strtooltipStatischeAnalyse As Object
	Public strtooltipMittelwertanalyse As Object
	Public strtooltipProduktionsinseln As Object
	Public strtooltipSNPeinstufig As Object
	Public strtooltipSNPzweistufig As Object
	Public strtooltipBelastungsfaktoren As Object
	Public strtooltipColumnMinimaVerfahren As Object
	Public strtooltipABCAnalyse As Object
	Public strtooltipZeitreihenAnalyse As Object
	Public strtooltipExpoGl1 As Object
	''' <summary>
	''' strtooltipExpoGl1 and strtooltipExpoGl2 differ from straExpoGL1 and straExpoGl2 in prefix.
	''' They stay separate fields, and assigning the stra pair fills no tooltip.
	''' </summary>
	Public strtooltipExpoGl2 As Object
	Public strtooltipHolt As Object
	Public strtooltipWinters As Object
	Public strtooltipMultRegr As Object
	Public strtooltipMRPLineargleichung As Object
	Public strtooltipMRPSukzessiv As Object
	Public strtooltipEOQ As Object
	Public strtooltipEPQ As Object
	Public strtooltipSIULSPexakt As Object
	Public strtooltipSIULSPheur As Object
	Public strtooltipCLSPABC As Object
	Public strtooltipPLSPBACADD As Object
	Public strtooltipMULSP As Object
	Public strtooltipELSP As Object
	Public strtooltipKarmarkar1 As Object
	Public strtooltipKarmarkar2 As Object
	Public strtooltipStochLosrS As Object
	Public strtooltipStochLossqexakt As Object
	Public strtooltipStochLossqheur As Object
	Public strtooltipRCPSP0 As Object
	Public strtooltipRCPSP1 As Object
	Public strtooltipRCPSP3 As Object
	Public strtooltipRCPSP3a As Object
	Public strtooltipAblauf As Object
	Public strtooltipAblaufTSP As Object
	Public strtooltipAblaufJohnson As Object
	Public strtooltipAblaufNEH As Object
	Public strtooltipEinlastung As Object
	Public strtooltipsq As Object
	''' <summary>
	''' strtooltiprS and strtooltipsS differ in one letter. A new strtooltipSS would clash with
	''' strtooltipsS, since case is ignored.
	''' </summary>
	Public strtooltiprS As Object
	Public strtooltipsS As Object
	Public strtooltipsqSimul As Object
	Public strtooltiprSSimul As Object
	Public strtooltipsSSimul As Object
	Public strtooltipsqPoisson As Object
	Public strtooltipNachfragePoisson As Object
	Public strtooltipDDLTFalt As Object
	Public strtooltipDDLTSimul As Object
	Public strtooltipSBNorm As Object
	Public strtooltipFehlmenge As Object
	Public strtooltipNewsvendor As Object
	Public strtooltipInstand As Object
	Public strtooltipProduktkontrolle As Object
	Public strtooltipProzesskontrolle As Object
	Public strtooltipWarteschlangen As Object
	Public strtooltipShortRoute As Object
	Public strtooltipTransport As Object
	''' <summary>
	''' strNewsvendorModell is separate from strtooltipNewsvendor. Like every tooltip field, the
	''' latter must be assigned on its own.
	''' </summary>
	Public strNewsvendorModell As Object
	Public strNVOptBeschMengeHaendler As Object
	Public strNVKritischerQuotientCR As Object
	Public strProduzent As Object
	Public strHaendler As Object
	Public strGewinn As Object
	''' <summary>
	''' strGewinn and strNVGesamtgewinn are independent. The NV prefix is part of the name and links
	''' it to nothing.
	''' </summary>
	Public strNVGesamtgewinn As Object
	Public strNVOptimierungohneHaendler As Object
	Public strNVOptimierungRuecknahmevertrag As Object
	Public strSupplyChain As Object
	Public strOptimalerRuecknahmepreis As Object
	Public strAbsatzmenge As Object
	Public strRuecknahmemenge As Object
	Public strEinstandspreis As Object
	''' <summary>
	''' strMarktpreis is the module's last field. A new field can go anywhere in the module, since
	''' declaration order has no effect, but it must be declared inside Module Local to be reached
	''' unqualified.
	''' </summary>
	Public strMarktpreis As Object
End Module
End Namespace
