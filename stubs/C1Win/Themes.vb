' Stand-in for ComponentOne C1.Win.C1Themes (not obtainable here): a theme controller that keeps the theme names
' set for the application, for itself and for each control, and reports each control it styles. No theming
' engine: controls keep their own colours. Only the members InFoDat uses.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace C1.Win.C1Themes

    Public Class ObjectThemeEventArgs
        Inherits EventArgs

        Public Sub New(obj As Object)
            [Object] = obj
        End Sub

        Public ReadOnly Property [Object] As Object
    End Class

    Public Delegate Sub ObjectThemeEventHandler(sender As C1ThemeController, e As ObjectThemeEventArgs)

    Public Class C1ThemeController
        Inherits Component
        Implements ISupportInitialize

        Private Shared _applicationTheme As String = "(none)"
        Private _theme As String = "(default)"
        Private ReadOnly _controlThemes As New Dictionary(Of Control, String)
        Private _initializing As Boolean

        ''' <summary>Raised each time a theme is applied to a control (e.Object).</summary>
        Public Event ObjectThemeApplied As ObjectThemeEventHandler

        ''' <summary>The theme names this controller knows.</summary>
        Public Shared Function GetThemes() As IEnumerable(Of String)
            Return {"(none)", "Office2007Blue", "Office2010Blue", "Office2013Green"}
        End Function

        ''' <summary>Theme of the whole application; "(none)" for none. Never Nothing.</summary>
        Public Shared Property ApplicationTheme As String
            Get
                Return _applicationTheme
            End Get
            Set(value As String)
                _applicationTheme = If(value, "")
            End Set
        End Property

        ''' <summary>This controller's theme; "(default)" follows the application theme. Setting it re-applies it.</summary>
        Public Property Theme As String
            Get
                Return _theme
            End Get
            Set(value As String)
                _theme = If(value, "(default)")
                ApplyAll()
            End Set
        End Property

        Public Sub SetTheme(control As Control, themeName As String)
            _controlThemes(control) = If(themeName, "(default)")
            If Not _initializing Then RaiseEvent ObjectThemeApplied(Me, New ObjectThemeEventArgs(control))
        End Sub

        Private Sub ApplyAll()
            If _initializing Then Return
            For Each control As Control In _controlThemes.Keys.ToList()
                RaiseEvent ObjectThemeApplied(Me, New ObjectThemeEventArgs(control))
            Next
        End Sub

        ''' <summary>Between BeginInit and EndInit controls are only noted; EndInit applies the theme to them all.</summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            ApplyAll()
        End Sub
    End Class

End Namespace
