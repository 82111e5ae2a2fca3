Imports WelneTra.Errors
Imports WelneTra.Database
Imports WelneTra.Parameters
Imports WelneTra.Registry
Imports WelneTra.Quote
Imports WelneTra.Rates
Imports WelneTra.Plans

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Context Menu Drag and Drop"

#End Region

#Region "Workspace"

#End Region

#Region "Benefits"

#Region "Texas Benefits"

#End Region

#Region "Georgia Benefits"

#End Region

#Region "Medical Savings Account"

#End Region

#Region "Optional Benefits"

#End Region

#End Region

#Region "Zip State"

#End Region

#Region "Plan Details"

#End Region

#Region "Tab Controls"

#End Region

End Class
