Namespace My.Resources

    Partial Friend Class WinFormStrings

        Friend Shared ReadOnly Property strGanttChartKopieren() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10274), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGanttChartSpeichern() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10320), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGemeinsamerZyklus() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10368), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGeplanteAuftragsankuenfte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10412), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGesamtbedarf() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10472), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGesamtkosten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10506), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGesamtTransportkosten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10540), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGesamtvariation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10592), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGozintograph() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10632), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGP() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10666), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGraph() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10680), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGraphik() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10700), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGraphikAktualisieren() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10724), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGraphikformat() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10774), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strGroessePosition() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10810), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strHeuristik() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10850), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strHilfe() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10878), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strHoehe() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10898), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strHoldingcost() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10918), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strIhreVersionistAktuell() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(10950), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strIn() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11002), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strindieMengeJ() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11016), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strinMengeAneinfuegen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11048), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strinMengeCneinfuegen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11094), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strinMengeDneinfuegen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11140), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property stristbereitsinMengeAn() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11186), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property stristbereitsinMengeCn() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11234), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strIstleer() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11282), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property stristniemalsblockiert() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11306), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property stristniemalsunbeschäftigt() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11354), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strIteration() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11410), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKapazitaet() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11438), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKapazitaetsbedarf() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11468), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKapazitaetsueberschreitungderRessource() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11512), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKarten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11598), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKartenVerteilung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11620), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKeinezulaessigeLoesungGesamtkapazitaet() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11662), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKeinNachfolgervorhanden() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11748), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKeinVorgaengervorhanden() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11804), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKennzahl() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11860), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKnoten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11886), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKnoteneinfuegen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11908), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKnotenloeschen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11948), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonfiguration() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(11986), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKontenvergroessern() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12022), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKontenverkleinern() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12068), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKoordinatendesLieferanten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12112), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKosten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12172), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKOZ() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12194), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKOZlang() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12210), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKriterium() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12234), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKumulierte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12262), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKumulierteWerte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12292), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLagerbestand() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12332), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLagerbestandamPeriodenende() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12366), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLagerkosten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12428), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLambda() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12460), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLast() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12482), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLAZ() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12500), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLeadtime() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12516), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strleer() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12542), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLeerzeit() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12560), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLeerzeitderAnlageproZyklus() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12586), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLieferant() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12648), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLiefertermin() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12676), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLinks() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12710), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strListederArbeitselemente() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12730), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLizensierung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12786), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLoesung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12820), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLoesunggefunden() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12844), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLosgroesse() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12884), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLosgroesseauf1gesetzt() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12914), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLosgroessen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12966), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLosgroessenverfahren() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(12998), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLosvergrößerungnichtsinnvoll() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13048), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLOZ() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13114), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLOZlang() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13130), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strLUC() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13154), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMarginaleWahrscheinlichkeiten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13170), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMarkierteKnoten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13238), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMaschine() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13278), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMasterPlanning() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13304), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMaximalAnzahlKunden() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13342), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMaximaleAnzahl() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13390), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMaximaleAnzahlStützstellen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13428), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMaximaleAnzahlvonPalettenerreicht() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(13490), resourceCulture)
            End Get
        End Property
    End Class
End Namespace
