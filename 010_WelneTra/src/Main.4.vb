Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports WelneTra.Rates
Imports WelneTra.Quote
Imports WelneTra.Plans
Imports WelneTra.Errors
Imports WelneTra.Database
Imports WelneTra.Download
Imports WelneTra.Registry
Imports WelneTra.Update
Imports WelneTra.Parameters
Imports WelneTra.Help

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
