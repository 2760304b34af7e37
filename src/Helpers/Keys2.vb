Namespace Resources2
    ''' <summary>
    ''' Named strings of the hidden pool: each a placeholder made from its own name.
    ''' </summary>
    Partial Friend NotInheritable Class Keys2
        Friend Shared M3WBuRCrymX As String = "_M3WBuRCrymX"
        Friend Shared m6SBuoMQkI2 As String = "_m6SBuoMQkI2"
        Friend Shared CIFBuyNGQZZ As String = "_CIFBuyNGQZZ"
        Friend Shared glQBIHpHlip As String = "_glQBIHpHlip"
        Friend Shared Od4BIn2wbrL As String = "_Od4BIn2wbrL"
        Friend Shared PCIBI7GrHUq As String = "_PCIBI7GrHUq"
        Friend Shared MdNBIUgkfEB As String = "_MdNBIUgkfEB"
        Friend Shared l2FBIRnu5Bu As String = "_l2FBIRnu5Bu"
        ''' <summary>
        ''' The button caption after an example is loaded is the one that asks for a check of the
        ''' grid (EFDiskr tells its state by the caption), so both share one placeholder.
        ''' </summary>
        Friend Shared CaptionSuffix As String = Od4BIn2wbrL
    End Class
End Namespace
