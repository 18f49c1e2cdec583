Partial Class RiskProfiles
    Inherits System.Windows.Forms.Form

End Class
