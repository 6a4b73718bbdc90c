' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.ZOrderConstants of the VB6 compatibility
' library, which is not on these machines: the two z-order values that VB6 hosts pass to ZOrder.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Enum ZOrderConstants
        BringToFront = 0
        SendToBack = 1
    End Enum
End Namespace
