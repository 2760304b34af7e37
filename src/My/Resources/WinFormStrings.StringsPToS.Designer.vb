Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Class WinFormStrings

        Friend Shared ReadOnly Property strProduktionsrate() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17348), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProduktionsraten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17388), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProduktionsratesteigtnichtmehr() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17430), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProduktionszentren() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17500), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProduktionszyklus() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17546), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPrognose() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17590), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPrognosewerte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17616), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strProtokoll() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17652), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPruefe() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17680), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPruefen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17702), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPuffer() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17726), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPuffergroesse() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17748), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPuffervorStation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17784), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPufferzeiten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17826), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRang() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17860), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strReichweite() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17878), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strReihenfolge() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17908), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRelHfgkt() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17940), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strReparaturrate() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(17966), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strReplikationen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18002), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRessource() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18038), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRessourcenbedarf() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18066), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRessourcenbelastung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18108), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRueckwaerts() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18156), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRueckwaertsrechnung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18188), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRuesten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18236), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRuestkosten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18260), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRuestkostenundRuestzeitensindNull() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18292), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRuestzeit() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18368), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSaisonfaktoren() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18396), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSaisonfaktorenmuessengroesseralsnullsein() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18434), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSAZ() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18524), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSchritt() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18540), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSchritt1StartreihenfolgeLieferterminregel() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18564), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSchritt2BestimmedenerstenverspaetetenAuftrag() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18656), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSchritt3Auftrageddienichtnachdemersten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18754), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSchrittweise() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18840), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSchrittweite() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18874), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSchwerpunkt() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18908), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSensitivitaetsanalyse() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18940), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strServicegradist() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(18992), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strServicegradsoll() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19030), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strServicelevel() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19070), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSet() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19104), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSetupcost() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19120), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSEZ() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19148), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSicherheitsbestand() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19164), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSicherheitsbestandfErwartungswertdeFehlmenge() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19210), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSicherheitsbestandfFehlmengenwahrscheinlichkeit() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19308), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSicherheitsfaktor() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19412), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSigma() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19456), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSimulation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19476), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSkalierenJaNein() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19506), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSkalierung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19546), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSkalierungJa() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19576), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSkalierungNein() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19610), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSortierkriterium() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19648), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSortierungderArbeitselemente() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19690), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSpaetest() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19756), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSpeichern() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19782), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStandardabweichung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19810), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strstandardisiert() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19856), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStandorte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19894), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStart() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19922), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStartwert() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19942), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStartwertderTabelle() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(19970), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStartwerte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20018), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStationen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20048), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStationszeit() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20076), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStdAbw() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20110), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSteigung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20132), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStichprobenumfang() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20158), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStueck() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20202), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSuchealledirektenNachfolgervon() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20224), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSuchen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20294), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSummederRuestzeiten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20316), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSummederSaisonfaktoren() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20364), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSummePAafalsch() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20418), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSummePDdfalsch() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20456), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSummePLlfalsch() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20494), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSummeWahrscheinlichkeitenfalsch() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20532), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSumofSquaresoftheestimate() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20604), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSumPA() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20664), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSumPD() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20684), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSumPL() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20704), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strSumPYyfalsch() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(20724), resourceCulture)
            End Get
        End Property
    End Class
End Namespace
