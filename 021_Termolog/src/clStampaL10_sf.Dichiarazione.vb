Partial Public Class clStampaL10_sf

End Class
