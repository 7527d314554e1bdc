Option Strict Off
Option Explicit On 
Imports DigiStoreApp
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Drawing.Printing


Partial Friend Class FrmEntryCo
	Inherits System.Windows.Forms.Form

End Class
