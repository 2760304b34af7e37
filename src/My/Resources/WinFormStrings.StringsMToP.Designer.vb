Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Class WinFormStrings

        Friend Shared ReadOnly Property strMaximaleAnzahlvonPeriodenerreicht() As String
            Get
                Return ResourceManager.GetString("strMaximaleAnzahlvonPeriodenerreicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMaximaleProduktionsratederEngpaßstation() As String
            Get
                Return ResourceManager.GetString("strMaximaleProduktionsratederEngpaßstation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMaximalePuffergroesse() As String
            Get
                Return ResourceManager.GetString("strMaximalePuffergroesse", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strmaximalerLagerbestand() As String
            Get
                Return ResourceManager.GetString("strmaximalerLagerbestand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMaximaleVerspätung() As String
            Get
                Return ResourceManager.GetString("strMaximaleVerspätung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMehrverbrauch() As String
            Get
                Return ResourceManager.GetString("strMehrverbrauch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMenge() As String
            Get
                Return ResourceManager.GetString("strMenge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMenuZeichen() As String
            Get
                Return ResourceManager.GetString("strMenuZeichen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMessage() As String
            Get
                Return ResourceManager.GetString("strMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMethode() As String
            Get
                Return ResourceManager.GetString("strMethode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMindestabstand() As String
            Get
                Return ResourceManager.GetString("strMindestabstand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMinimaleAnzahlStützstellen() As String
            Get
                Return ResourceManager.GetString("strMinimaleAnzahlStützstellen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMinimaleKosten() As String
            Get
                Return ResourceManager.GetString("strMinimaleKosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strmitDefizit() As String
            Get
                Return ResourceManager.GetString("strmitDefizit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMittelwert() As String
            Get
                Return ResourceManager.GetString("strMittelwert", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMittlereBearbeitungszeit() As String
            Get
                Return ResourceManager.GetString("strMittlereBearbeitungszeit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMittlereBestellmenge() As String
            Get
                Return ResourceManager.GetString("strMittlereBestellmenge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMittlereDurchlaufzeit() As String
            Get
                Return ResourceManager.GetString("strMittlereDurchlaufzeit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMittlererBestandnachFertigstellung() As String
            Get
                Return ResourceManager.GetString("strMittlererBestandnachFertigstellung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMittlererBestandwartendundinArbeit() As String
            Get
                Return ResourceManager.GetString("strMittlererBestandwartendundinArbeit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMittlererquadrierterFehler() As String
            Get
                Return ResourceManager.GetString("strMittlererquadrierterFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMittlereTerminabweichung() As String
            Get
                Return ResourceManager.GetString("strMittlereTerminabweichung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMittlereVerspätung() As String
            Get
                Return ResourceManager.GetString("strMittlereVerspätung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMittlereZykluslänge() As String
            Get
                Return ResourceManager.GetString("strMittlereZykluslänge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strmnuFehlToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("strmnuFehlToolStripMenuItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strModelltyp() As String
            Get
                Return ResourceManager.GetString("strModelltyp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strmußgroesserals0() As String
            Get
                Return ResourceManager.GetString("strmußgroesserals0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strmußkleinerals1() As String
            Get
                Return ResourceManager.GetString("strmußkleinerals1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNachfolger() As String
            Get
                Return ResourceManager.GetString("strNachfolger", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNachfrageinderWiederbeschaffungszeit() As String
            Get
                Return ResourceManager.GetString("strNachfrageinderWiederbeschaffungszeit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNachfragemenge() As String
            Get
                Return ResourceManager.GetString("strNachfragemenge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNachfragemengederBedarfsorte() As String
            Get
                Return ResourceManager.GetString("strNachfragemengederBedarfsorte", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNachfrager() As String
            Get
                Return ResourceManager.GetString("strNachfrager", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNachfrageverteilung() As String
            Get
                Return ResourceManager.GetString("strNachfrageverteilung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNachfrageWertenichtaufsteigend() As String
            Get
                Return ResourceManager.GetString("strNachfrageWertenichtaufsteigend", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNaechstgelegener() As String
            Get
                Return ResourceManager.GetString("strNaechstgelegener", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNein() As String
            Get
                Return ResourceManager.GetString("strNein", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNettobedarf() As String
            Get
                Return ResourceManager.GetString("strNettobedarf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNettobestand() As String
            Get
                Return ResourceManager.GetString("strNettobestand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNetzplan() As String
            Get
                Return ResourceManager.GetString("strNetzplan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNeu() As String
            Get
                Return ResourceManager.GetString("strNeu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNeueEntfernung() As String
            Get
                Return ResourceManager.GetString("strNeueEntfernung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNeuereVersionverfuegbar() As String
            Get
                Return ResourceManager.GetString("strNeuereVersionverfuegbar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNeuerStandort() As String
            Get
                Return ResourceManager.GetString("strNeuerStandort", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNewtonRaphsonVerfahren() As String
            Get
                Return ResourceManager.GetString("strNewtonRaphsonVerfahren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strnichtstandardisiert() As String
            Get
                Return ResourceManager.GetString("strnichtstandardisiert", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNochnichtalleVorgaengerbeendet() As String
            Get
                Return ResourceManager.GetString("strNochnichtalleVorgaengerbeendet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNormal() As String
            Get
                Return ResourceManager.GetString("strNormal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNormalapproximationTijmsGroenevelt() As String
            Get
                Return ResourceManager.GetString("strNormalapproximationTijmsGroenevelt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strnormalverteilteNachfrage() As String
            Get
                Return ResourceManager.GetString("strnormalverteilteNachfrage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNormalverteilung() As String
            Get
                Return ResourceManager.GetString("strNormalverteilung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNumAngebotsorte() As String
            Get
                Return ResourceManager.GetString("strNumAngebotsorte", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNumBeob() As String
            Get
                Return ResourceManager.GetString("strNumBeob", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNummerdesStartknotenseingeben() As String
            Get
                Return ResourceManager.GetString("strNummerdesStartknotenseingeben", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strnumNachfragerorte() As String
            Get
                Return ResourceManager.GetString("strnumNachfragerorte", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOben() As String
            Get
                Return ResourceManager.GetString("strOben", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strobenfruntensp() As String
            Get
                Return ResourceManager.GetString("strobenfruntensp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOeffnen() As String
            Get
                Return ResourceManager.GetString("strOeffnen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOptimaleLoesung() As String
            Get
                Return ResourceManager.GetString("strOptimaleLoesung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOptimaleLosgroessen() As String
            Get
                Return ResourceManager.GetString("strOptimaleLosgroessen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOptimaleReihenfolge() As String
            Get
                Return ResourceManager.GetString("strOptimaleReihenfolge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOptimieren() As String
            Get
                Return ResourceManager.GetString("strOptimieren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOptionen() As String
            Get
                Return ResourceManager.GetString("strOptionen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPeriode() As String
            Get
                Return ResourceManager.GetString("strPeriode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPeriodengesamt() As String
            Get
                Return ResourceManager.GetString("strPeriodengesamt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPeriodenlaenge() As String
            Get
                Return ResourceManager.GetString("strPeriodenlaenge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPeriodenNachfrage() As String
            Get
                Return ResourceManager.GetString("strPeriodenNachfrage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPeriodenNachfragemenge() As String
            Get
                Return ResourceManager.GetString("strPeriodenNachfragemenge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPeriodennachfragemengennichtaufsteigend() As String
            Get
                Return ResourceManager.GetString("strPeriodennachfragemengennichtaufsteigend", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPeriodenohneFehlbestand() As String
            Get
                Return ResourceManager.GetString("strPeriodenohneFehlbestand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPeriodischeUeberwachung() As String
            Get
                Return ResourceManager.GetString("strPeriodischeUeberwachung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPFehlmenge() As String
            Get
                Return ResourceManager.GetString("strPFehlmenge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPfeileinfuegen() As String
            Get
                Return ResourceManager.GetString("strPfeileinfuegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPfeilloeschen() As String
            Get
                Return ResourceManager.GetString("strPfeilloeschen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPhysischerBestand() As String
            Get
                Return ResourceManager.GetString("strPhysischerBestand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPositionswert() As String
            Get
                Return ResourceManager.GetString("strPositionswert", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPositiveBedarfsmengefuerPeriode1eingeben() As String
            Get
                Return ResourceManager.GetString("strPositiveBedarfsmengefuerPeriode1eingeben", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPrimaerbedarf() As String
            Get
                Return ResourceManager.GetString("strPrimaerbedarf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProdukt() As String
            Get
                Return ResourceManager.GetString("strProdukt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProdukte() As String
            Get
                Return ResourceManager.GetString("strProdukte", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProduktion() As String
            Get
                Return ResourceManager.GetString("strProduktion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProduktionskosten() As String
            Get
                Return ResourceManager.GetString("strProduktionskosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProduktionsmenge() As String
            Get
                Return ResourceManager.GetString("strProduktionsmenge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProduktionsperiode() As String
            Get
                Return ResourceManager.GetString("strProduktionsperiode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProduktionsplan() As String
            Get
                Return ResourceManager.GetString("strProduktionsplan", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
