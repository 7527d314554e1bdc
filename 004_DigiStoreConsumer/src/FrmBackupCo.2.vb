Imports DigiStoreApplication.Utility.Constant



Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form


End Class
