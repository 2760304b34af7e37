Namespace Licensing
    ''' <summary>
    ''' The kind of limit a licence runs under; LicenseManager starts every run on the trial days.
    ''' </summary>
    Friend Enum TrialLimit
        Trial_Days
    End Enum
End Namespace
