Imports System.Data.OleDb
Imports Microsoft.Win32
Imports WelneTra.Database
Imports WelneTra.Errors
Imports WelneTra.Parameters
Imports WelneTra.Plans
Imports WelneTra.Quote
Imports WelneTra.Help
Imports WelneTra.Rates
Imports WelneTra.Registry
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designner "

#End Region

End Class
