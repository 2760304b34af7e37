Namespace My.Resources

    Partial Friend Class WinFormStrings

        Friend Shared ReadOnly Property strTabelle() As String
            Get
                Return ResourceManager.GetString("strTabelle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strTabellenToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("strTabellenToolStripMenuItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strTaktzeit() As String
            Get
                Return ResourceManager.GetString("strTaktzeit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strTechnologiematrix() As String
            Get
                Return ResourceManager.GetString("strTechnologiematrix", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strTEXKopieren() As String
            Get
                Return ResourceManager.GetString("strTEXKopieren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strTextDateien() As String
            Get
                Return ResourceManager.GetString("strTextDateien", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strToptistnichtzulaessigDaherToptTmin() As String
            Get
                Return ResourceManager.GetString("strToptistnichtzulaessigDaherToptTmin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strTransportkosten() As String
            Get
                Return ResourceManager.GetString("strTransportkosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strTrennzeichen() As String
            Get
                Return ResourceManager.GetString("strTrennzeichen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strUebergangsmatrix() As String
            Get
                Return ResourceManager.GetString("strUebergangsmatrix", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strUnd() As String
            Get
                Return ResourceManager.GetString("strUnd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strUnendlich() As String
            Get
                Return ResourceManager.GetString("strUnendlich", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strUnzulaessigerProduktionsplan() As String
            Get
                Return ResourceManager.GetString("strUnzulaessigerProduktionsplan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVarianz() As String
            Get
                Return ResourceManager.GetString("strVarianz", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVarianzderBedienzeit() As String
            Get
                Return ResourceManager.GetString("strVarianzderBedienzeit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVariationskoeffizient() As String
            Get
                Return ResourceManager.GetString("strVariationskoeffizient", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strverbleibendeZeit() As String
            Get
                Return ResourceManager.GetString("strverbleibendeZeit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVerbrauchswert() As String
            Get
                Return ResourceManager.GetString("strVerbrauchswert", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVereinfacht() As String
            Get
                Return ResourceManager.GetString("strVereinfacht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVereinfachteNormalapproximation() As String
            Get
                Return ResourceManager.GetString("strVereinfachteNormalapproximation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVerfahrenvonHodgson() As String
            Get
                Return ResourceManager.GetString("strVerfahrenvonHodgson", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVergroessern() As String
            Get
                Return ResourceManager.GetString("strVergroessern", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVerkleinern() As String
            Get
                Return ResourceManager.GetString("strVerkleinern", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVerschiebeAuftrag() As String
            Get
                Return ResourceManager.GetString("strVerschiebeAuftrag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVerspaetung() As String
            Get
                Return ResourceManager.GetString("strVerspaetung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVerspaetungen() As String
            Get
                Return ResourceManager.GetString("strVerspaetungen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVersus() As String
            Get
                Return ResourceManager.GetString("strVersus", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVerteilungderAuftragsgroesse() As String
            Get
                Return ResourceManager.GetString("strVerteilungderAuftragsgroesse", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVerteilungderNachfragemenge() As String
            Get
                Return ResourceManager.GetString("strVerteilungderNachfragemenge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVerteilungderWiederbeschaffungszeit() As String
            Get
                Return ResourceManager.GetString("strVerteilungderWiederbeschaffungszeit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVerzoegerung() As String
            Get
                Return ResourceManager.GetString("strVerzoegerung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVollstaendig() As String
            Get
                Return ResourceManager.GetString("strVollstaendig", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVorgaenger() As String
            Get
                Return ResourceManager.GetString("strVorgaenger", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVorgang() As String
            Get
                Return ResourceManager.GetString("strVorgang", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVorlaufzeit() As String
            Get
                Return ResourceManager.GetString("strVorlaufzeit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVorlaufzeiten() As String
            Get
                Return ResourceManager.GetString("strVorlaufzeiten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVorlaufzeitzuhoch() As String
            Get
                Return ResourceManager.GetString("strVorlaufzeitzuhoch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVorranggraph() As String
            Get
                Return ResourceManager.GetString("strVorranggraph", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVorwaerts() As String
            Get
                Return ResourceManager.GetString("strVorwaerts", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVorwärtsrechnung() As String
            Get
                Return ResourceManager.GetString("strVorwärtsrechnung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWahrscheinlichkeitsverteilungderAnzahlKunden() As String
            Get
                Return ResourceManager.GetString("strWahrscheinlichkeitsverteilungderAnzahlKunden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strwartetaufKarteblockiert() As String
            Get
                Return ResourceManager.GetString("strwartetaufKarteblockiert", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWeiter() As String
            Get
                Return ResourceManager.GetString("strWeiter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWert() As String
            Get
                Return ResourceManager.GetString("strWert", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWerte() As String
            Get
                Return ResourceManager.GetString("strWerte", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWertenichtaufsteigend() As String
            Get
                Return ResourceManager.GetString("strWertenichtaufsteigend", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWertePeriodeX() As String
            Get
                Return ResourceManager.GetString("strWertePeriodeX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWiederbeschaffungszeitennichtaufsteigend() As String
            Get
                Return ResourceManager.GetString("strWiederbeschaffungszeitennichtaufsteigend", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWIP() As String
            Get
                Return ResourceManager.GetString("strWIP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strwirdinMengeDneingefuegt() As String
            Get
                Return ResourceManager.GetString("strwirdinMengeDneingefuegt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWunschtermin() As String
            Get
                Return ResourceManager.GetString("strWunschtermin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWunschtermindesProjektseingeben() As String
            Get
                Return ResourceManager.GetString("strWunschtermindesProjektseingeben", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strwurdehinzugefuegt() As String
            Get
                Return ResourceManager.GetString("strwurdehinzugefuegt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strXKoordinaten() As String
            Get
                Return ResourceManager.GetString("strXKoordinaten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property stry1werte() As String
            Get
                Return ResourceManager.GetString("stry1werte", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property stry2werte() As String
            Get
                Return ResourceManager.GetString("stry2werte", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strYKoordinaten() As String
            Get
                Return ResourceManager.GetString("strYKoordinaten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZeichengroesseHauptMenu() As String
            Get
                Return ResourceManager.GetString("strZeichengroesseHauptMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZeichengroesseSubmenu() As String
            Get
                Return ResourceManager.GetString("strZeichengroesseSubmenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZeichenvergroessern() As String
            Get
                Return ResourceManager.GetString("strZeichenvergroessern", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZeichenverkleinern() As String
            Get
                Return ResourceManager.GetString("strZeichenverkleinern", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZeigeBerechnungen() As String
            Get
                Return ResourceManager.GetString("strZeigeBerechnungen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZeit() As String
            Get
                Return ResourceManager.GetString("strZeit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZeitverschiebung() As String
            Get
                Return ResourceManager.GetString("strZeitverschiebung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strzufruehfertig() As String
            Get
                Return ResourceManager.GetString("strzufruehfertig", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZugang() As String
            Get
                Return ResourceManager.GetString("strZugang", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZugeordnet() As String
            Get
                Return ResourceManager.GetString("strZugeordnet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strzugeordnetzurStation() As String
            Get
                Return ResourceManager.GetString("strzugeordnetzurStation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZuniedrigeFehlmengenkosten() As String
            Get
                Return ResourceManager.GetString("strZuniedrigeFehlmengenkosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZuniedrigerServicegrad() As String
            Get
                Return ResourceManager.GetString("strZuniedrigerServicegrad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZusammenfassung() As String
            Get
                Return ResourceManager.GetString("strZusammenfassung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZustand() As String
            Get
                Return ResourceManager.GetString("strZustand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZuwenigKnoten() As String
            Get
                Return ResourceManager.GetString("strZuwenigKnoten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZwischenergebnisse() As String
            Get
                Return ResourceManager.GetString("strZwischenergebnisse", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZyklengesamt() As String
            Get
                Return ResourceManager.GetString("strZyklengesamt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZyklenohneFehlbestand() As String
            Get
                Return ResourceManager.GetString("strZyklenohneFehlbestand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strZykluszeit() As String
            Get
                Return ResourceManager.GetString("strZykluszeit", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
