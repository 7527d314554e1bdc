Partial Class FrmConfigurationClientCo
    Inherits System.Windows.Forms.Form

End Class
