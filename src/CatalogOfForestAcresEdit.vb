' Holds part of a designer-generated Windows Forms user control: its ViewClosed event, acre
' formatting constants and state fields.
Option Explicit On

Imports Bofrp.Core.Data
Imports Csla.Data
Imports log4net

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CatalogOfForestAcresEdit
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region " Event Structure "

    Public Event ViewClosed As ViewClosedEventHandler

    Private Const AcreEmptyValue As Double = 0.0
    ''' <summary>
    ''' N2 gives two decimals with group separators, so 1234.5 shows as 1,234.50 under an English
    ''' culture.
    ''' </summary>
    Private Const AcreNumberFormat As String = "N2"

    Private CFADataChanged As Boolean

    Private CFAAgencyCode As String

    Private DataConnectionManager As Csla.Data.ConnectionManager(Of OleDb.OleDbConnection)

#End Region

End Class
