Imports DigiStore.Custom
Imports ProjectDigiDoc

Partial Friend Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

End Class
