Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Partial Friend Class WinFormStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(ResourceKeys.StringResolver.Resolve(58), GetType(WinFormStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property straABC() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(98), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straAblauf() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(116), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAbsatztransportkostensatz() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(140), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straBstMeng() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(200), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAchsenabschnitt() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(226), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straCompPoisson() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(266), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straCONWIP() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(300), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straDDLT() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(324), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straDDLTFALT() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(344), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straDijkstra() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(372), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straDISPOSTF() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(400), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straDynLex() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(428), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAE() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(452), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straEditor() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(466), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straEFDiskr() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(490), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straExpoGL1() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(516), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straExpoGl2() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(542), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straFLABGL() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(568), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straFLBlumen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(592), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straFLMM1BL() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(620), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straFMSMVA() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(646), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straFMSStat() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(670), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAGRessource() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(696), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straHolt() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(728), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strajohn2() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(748), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straKANBAN() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(770), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAktuelleBestellmenge() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(794), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAktuelleLoesung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(844), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAktuelleMengenfuert() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(884), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAktuelleMengeR() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(932), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAktuellenGraphenloeschen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(970), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAktuellerPlanungshorizont() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1028), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAktuellMarkierteKnoten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1088), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property stralingl() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1142), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAllesAnzeigen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1164), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAlleVorgaengerbeendet() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1200), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straLoskon() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1252), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAlteEntfernung() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1276), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straMarkov() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1314), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straMarkov3() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1338), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straMehrlos() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1364), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straMPM0() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1390), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straMPM1() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1410), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property stran() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1430), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnbieter() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1444), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property straNEH() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1470), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnfangsbestand() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1488), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAngabederRessourcennummerfehlt() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1526), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnkunftsrate() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1596), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnkunftstermin() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1630), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnkunftswahrscheinlichkeit() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1668), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnpassen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1730), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnsicht() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1756), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnteil() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1780), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahl() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1802), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlArbeitselemente() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1824), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlArbeitsgaenge() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1876), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlAuftraege() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1924), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlAuftragsgroesse() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(1964), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlBedarfszentren() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2016), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahldirekterNachfolger() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2066), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlKarten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2124), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlKnoten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2158), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlKunden() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2192), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlMaschinen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2226), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlNachfolger() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2266), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlNachfrage() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2308), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlNachfrageorte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2348), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlPaletten() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2396), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlParallelerServer() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2434), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlPerioden() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2488), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlProdukte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2526), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlSaisonPerioden() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2564), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlStandorte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2614), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlStationen() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2654), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlVerspaeteterAuftraege() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2694), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlWBZ() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2758), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlWerte() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2786), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnzahlzufruehfertiggestellterAuftraege() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2818), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAppName() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2904), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strarbeitet() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2928), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strArbeitselement() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.StringResolver.Resolve(2954), resourceCulture)
            End Get
        End Property
        
    End Class
    
End Namespace
