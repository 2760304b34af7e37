Namespace My.Resources
    
Partial Friend Class WinFormStrings
    
    Friend Shared ReadOnly Property strBruttobedarf() As String
        Get
            Return ResourceManager.GetString("strBruttobedarf", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strCopy() As String
        Get
            Return ResourceManager.GetString("strCopy", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strCV() As String
        Get
            Return ResourceManager.GetString("strCV", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDatei() As String
        Get
            Return ResourceManager.GetString("strDatei", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDateiende() As String
        Get
            Return ResourceManager.GetString("strDateiende", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDateiendeerreicht() As String
        Get
            Return ResourceManager.GetString("strDateiendeerreicht", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDaten() As String
        Get
            Return ResourceManager.GetString("strDaten", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDauer() As String
        Get
            Return ResourceManager.GetString("strDauer", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDefizit() As String
        Get
            Return ResourceManager.GetString("strDefizit", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDenrestlichenVariablenindenunmarkierten1() As String
        Get
            Return ResourceManager.GetString("strDenrestlichenVariablenindenunmarkierten1", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDenrestlichenVariablenindenunmarkierten2() As String
        Get
            Return ResourceManager.GetString("strDenrestlichenVariablenindenunmarkierten2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDichtefunktionderPeriodennachfragemenge() As String
        Get
            Return ResourceManager.GetString("strDichtefunktionderPeriodennachfragemenge", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDieAnkunftstermineallerAuftraegesindgleich() As String
        Get
            Return ResourceManager.GetString("strDieAnkunftstermineallerAuftraegesindgleich", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDieexterneDateiexistiertnicht() As String
        Get
            Return ResourceManager.GetString("strDieexterneDateiexistiertnicht", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDieGesamtauslastungistzuhoch() As String
        Get
            Return ResourceManager.GetString("strDieGesamtauslastungistzuhoch", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDiemaximaleSimulationsdaueristerreicht() As String
        Get
            Return ResourceManager.GetString("strDiemaximaleSimulationsdaueristerreicht", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDieVorgaengemuesseninaufsteigenderReihenfolgenumeriertsein() As String
        Get
            Return ResourceManager.GetString("strDieVorgaengemuesseninaufsteigenderReihenfolgenumeriertsein", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDifferenzSminuss() As String
        Get
            Return ResourceManager.GetString("strDifferenzSminuss", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDirektbedarfskoeffizienten() As String
        Get
            Return ResourceManager.GetString("strDirektbedarfskoeffizienten", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDiskreteVerteilung() As String
        Get
            Return ResourceManager.GetString("strDiskreteVerteilung", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strdiskretverteilteNachfrage() As String
        Get
            Return ResourceManager.GetString("strdiskretverteilteNachfrage", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDispBestand() As String
        Get
            Return ResourceManager.GetString("strDispBestand", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDisponiblerBestand() As String
        Get
            Return ResourceManager.GetString("strDisponiblerBestand", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDispositionsstufen() As String
        Get
            Return ResourceManager.GetString("strDispositionsstufen", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDispstufe() As String
        Get
            Return ResourceManager.GetString("strDispstufe", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDrucken() As String
        Get
            Return ResourceManager.GetString("strDrucken", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDurchlaufzeit() As String
        Get
            Return ResourceManager.GetString("strDurchlaufzeit", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strDurchlaufzeiten() As String
        Get
            Return ResourceManager.GetString("strDurchlaufzeiten", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEingabe() As String
        Get
            Return ResourceManager.GetString("strEingabe", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEingabedatenfehler() As String
        Get
            Return ResourceManager.GetString("strEingabedatenfehler", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEingabefehlerAuslastung() As String
        Get
            Return ResourceManager.GetString("strEingabefehlerAuslastung", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEingabefehlerDerServicegradistzuklein() As String
        Get
            Return ResourceManager.GetString("strEingabefehlerDerServicegradistzuklein", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEingabefehlerGanzzahligenWerteingeben() As String
        Get
            Return ResourceManager.GetString("strEingabefehlerGanzzahligenWerteingeben", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEingabefehlerNumerischenWerteingeben() As String
        Get
            Return ResourceManager.GetString("strEingabefehlerNumerischenWerteingeben", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEingabefehlerWertgroesserNull() As String
        Get
            Return ResourceManager.GetString("strEingabefehlerWertgroesserNull", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEingabewirdignoriert() As String
        Get
            Return ResourceManager.GetString("strEingabewirdignoriert", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEinPfeile() As String
        Get
            Return ResourceManager.GetString("strEinPfeile", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEinplanbareAE() As String
        Get
            Return ResourceManager.GetString("strEinplanbareAE", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEinplanungvon() As String
        Get
            Return ResourceManager.GetString("strEinplanungvon", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEinproduktLosgroessen() As String
        Get
            Return ResourceManager.GetString("strEinproduktLosgroessen", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strElementzeitKriterium() As String
        Get
            Return ResourceManager.GetString("strElementzeitKriterium", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strELSPLoesunggemeinsamerProduktionszyklus() As String
        Get
            Return ResourceManager.GetString("strELSPLoesunggemeinsamerProduktionszyklus", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEnde() As String
        Get
            Return ResourceManager.GetString("strEnde", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEndeder() As String
        Get
            Return ResourceManager.GetString("strEndeder", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEndeIst() As String
        Get
            Return ResourceManager.GetString("strEndeIst", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEndeSoll() As String
        Get
            Return ResourceManager.GetString("strEndeSoll", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEndkuerzesteEntfernung() As String
        Get
            Return ResourceManager.GetString("strEndkuerzesteEntfernung", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEngpaßstation() As String
        Get
            Return ResourceManager.GetString("strEngpaßstation", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEntfernung() As String
        Get
            Return ResourceManager.GetString("strEntfernung", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEntfernungen() As String
        Get
            Return ResourceManager.GetString("strEntfernungen", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEntwicklungdesLagerbestands() As String
        Get
            Return ResourceManager.GetString("strEntwicklungdesLagerbestands", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strErgebnis() As String
        Get
            Return ResourceManager.GetString("strErgebnis", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strErgebnisse() As String
        Get
            Return ResourceManager.GetString("strErgebnisse", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strErgebnissefürdieaktuelleWBZ() As String
        Get
            Return ResourceManager.GetString("strErgebnissefürdieaktuelleWBZ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strErhoehe() As String
        Get
            Return ResourceManager.GetString("strErhoehe", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strErwartungswertderFehlmengefSicherheitsbestand() As String
        Get
            Return ResourceManager.GetString("strErwartungswertderFehlmengefSicherheitsbestand", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEswirdkeineSaisonanalysedurchgefuehrt() As String
        Get
            Return ResourceManager.GetString("strEswirdkeineSaisonanalysedurchgefuehrt", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strExakt() As String
        Get
            Return ResourceManager.GetString("strExakt", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strEXCELSpeichern() As String
        Get
            Return ResourceManager.GetString("strEXCELSpeichern", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strExterneDatei() As String
        Get
            Return ResourceManager.GetString("strExterneDatei", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strexterneNachfrage() As String
        Get
            Return ResourceManager.GetString("strexterneNachfrage", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFalscheEingabedatei() As String
        Get
            Return ResourceManager.GetString("strFalscheEingabedatei", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFarben() As String
        Get
            Return ResourceManager.GetString("strFarben", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFAZ() As String
        Get
            Return ResourceManager.GetString("strFAZ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFehlbestand() As String
        Get
            Return ResourceManager.GetString("strFehlbestand", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFehler() As String
        Get
            Return ResourceManager.GetString("strFehler", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFehlerhafteEingabe() As String
        Get
            Return ResourceManager.GetString("strFehlerhafteEingabe", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFehlerinderEingabedatei() As String
        Get
            Return ResourceManager.GetString("strFehlerinderEingabedatei", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFehlmenge() As String
        Get
            Return ResourceManager.GetString("strFehlmenge", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFehlmengenkosten() As String
        Get
            Return ResourceManager.GetString("strFehlmengenkosten", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFehlmengenwahrscheinlichkeitfSicherheitsbestand() As String
        Get
            Return ResourceManager.GetString("strFehlmengenwahrscheinlichkeitfSicherheitsbestand", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFehlmengesoll() As String
        Get
            Return ResourceManager.GetString("strFehlmengesoll", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFertig() As String
        Get
            Return ResourceManager.GetString("strFertig", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFEZ() As String
        Get
            Return ResourceManager.GetString("strFEZ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFixedCoverage() As String
        Get
            Return ResourceManager.GetString("strFixedCoverage", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFixkosten() As String
        Get
            Return ResourceManager.GetString("strFixkosten", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFlowProduction() As String
        Get
            Return ResourceManager.GetString("strFlowProduction", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFolgendeArbeitsgaengehabenwederVorgaengernochNachfolger() As String
        Get
            Return ResourceManager.GetString("strFolgendeArbeitsgaengehabenwederVorgaengernochNachfolger", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFontsize() As String
        Get
            Return ResourceManager.GetString("strFontsize", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFruehest() As String
        Get
            Return ResourceManager.GetString("strFruehest", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strFuer() As String
        Get
            Return ResourceManager.GetString("strFuer", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strgammaverteilteNachfrage() As String
        Get
            Return ResourceManager.GetString("strgammaverteilteNachfrage", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strGammaverteilung() As String
        Get
            Return ResourceManager.GetString("strGammaverteilung", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strGanttChart() As String
        Get
            Return ResourceManager.GetString("strGanttChart", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property strGanttChartDrucken() As String
        Get
            Return ResourceManager.GetString("strGanttChartDrucken", resourceCulture)
        End Get
    End Property
    
End Class
End Namespace
