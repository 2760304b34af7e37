Namespace My.Resources

    Partial Friend Class WinFormStrings

        Friend Shared ReadOnly Property straService() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2992), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straSFLP() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3018), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straSilvMeal() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3038), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strasqPoisson() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3066), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strasqpol() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3096), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strasqsimul() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3118), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straSsimul() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3144), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strasSpol() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3168), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straStaticDynamic() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3190), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straStaticUncertainty() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3228), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straTRASUB1() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3274), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property stratSpol() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3300), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property stratSsimul() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3322), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAufErhoeheauf() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3348), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straufRessource() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3384), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAuftraege() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3418), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAuftrag() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3446), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAuftragsgroeßennichtaufsteigend() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3470), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAuftragsindex() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3542), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAuftragsposition() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3578), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straUniloc() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3620), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAusfallrate() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3644), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAusgewaehlte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3676), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAuslastungen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3710), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAutokorrelation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3744), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAutokorrelationsfunktion() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3784), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAutokorrelationskoeffizient() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3842), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAutomatisch() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3906), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strAutomatischeAnzeige() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3938), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straWarte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(3986), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straWinters() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4008), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property straZeitreih() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4034), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBandwirkungsgrad() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4062), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBearbeiten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4104), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBearbeitungsrate() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4134), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBearbeitungszeit() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4176), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBearbeitungszeiten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4218), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedarf() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4264), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedarffuerAufloesung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4286), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedarfinPeriode() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4336), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedarfsaufloesung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4376), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedarfsmengen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4420), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedarfsort() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4456), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedarfsperiode() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4486), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedarfsrate() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4524), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedienrate() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4556), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedienratederDownstreamStation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4586), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBedienratederUpstreamStation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4656), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeides() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4722), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeidseitig() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4744), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeispiel() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4774), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeispiel1() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4800), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeispiel2() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4828), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeispiel3() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4856), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeispiele() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4884), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeiunendlicherProduktionsgeschwindigkeitergibtsich() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(4912), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBelastungderRessourceAnzeigen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5022), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBelegungsdauerderAnlage() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5090), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeobachtungen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5146), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeobachtungswert() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5182), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBerechne() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5224), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBerechnen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5250), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBerechnung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5278), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBerechnungderBedienratenbeigegebenenZugangsraten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5308), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBerechnungderTrendgeraden() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5414), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBerechnungderZugangsratenbeigegebenenBedienraten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5474), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBeschaffungstransportkostensatz() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5580), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestand() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5652), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestellkosten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5676), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestellmenge() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5712), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestellniveau() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5746), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestellpunkt() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5782), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestellteMenge() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5816), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestellungenaq() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5854), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestellzyklus() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5892), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestimmheitsmaß() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5928), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestimmungderAuslastungen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(5968), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestimmungderEngpaßstation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(6028), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBestimmungderProduktionsraten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(6090), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBildDrucken() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(6158), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBildkopieren() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(6190), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBildSpeichern() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(6224), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBitteSenden() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(6260), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strblockiert() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(6292), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBlockierung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(6320), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBreite() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(6352), resourceCulture)
            End Get
        End Property
    End Class
End Namespace
