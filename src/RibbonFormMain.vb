' Declares part of the main ribbon form: disposal of its designer components, four ribbon
' separators, and private fields for the task guide's sizer column, width and active state.
Imports InFoDat.Common
Imports C1.Win.C1Command
Imports C1.Win.C1DynamicHelp
Imports Task = System.Threading.Tasks
Imports config = InFoDat.My.MySettings
Imports System.ComponentModel
Imports InFoDat.Data
Imports C1.Win.C1SplitContainer
Imports C1.Win.C1Ribbon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RibbonFormMain
    Inherits C1RibbonForm
    Implements IMainForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are released only on an explicit dispose, not from a finalizer, and
        ' only when the designer created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these separators through Handles clauses.
    ''' </summary>
    Friend WithEvents RibbonSeparator3 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator4 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator5 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator6 As C1.Win.C1Ribbon.RibbonSeparator

    Private Const TaskGuideSizerColumnIndex = 1

    ''' <summary>
    ''' Starts at 0, and FormTaskGuideIsActive starts at False, until code assigns them.
    ''' </summary>
    Private TaskGuideWidth As Integer

    Private FormTaskGuideIsActive As Boolean

#Region "Properties"


#End Region

End Class
