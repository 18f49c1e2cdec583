Partial Class PortfolioBuilder
    Inherits System.Windows.Forms.Form

End Class
