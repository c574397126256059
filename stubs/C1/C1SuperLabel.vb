' Stand-in for ComponentOne's C1SuperLabel (C1.Win.C1SuperTooltip), on the plain WinForms Label.

Namespace C1.Win.C1SuperTooltip

    Public Class C1SuperLabel
        Inherits Label
    End Class

End Namespace
