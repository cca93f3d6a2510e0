' Stand-in for ComponentOne C1.Win.C1Input (not obtainable here): button, check box, label and text box that are
' the Windows Forms controls of the same kind with the few extra members InFoDat sets. Only those members.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1Input

    Public Enum VisualStyle
        Custom
        Office2007Blue
        Office2010Blue
    End Enum

    Public Enum VerticalAlignEnum
        Middle
    End Enum

    Public Class C1Button
        Inherits Button
        Implements ISupportInitialize

        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBaseStyle As VisualStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1CheckBox
        Inherits CheckBox
        Implements ISupportInitialize

        Public Property BorderColor As Color
        Public Property BorderStyle As BorderStyle
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBaseStyle As VisualStyle

        ''' <summary>The checked state as a value: True/False; anything else (Nothing, DBNull) reads as unchecked.</summary>
        Public Property Value As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                Checked = TypeOf value Is Boolean AndAlso CBool(value)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1Label
        Inherits Label
        Implements ISupportInitialize

        ''' <summary>The value shown; its text is the label's Text.</summary>
        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse TypeOf value Is DBNull, "", value.ToString())
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1TextBox
        Inherits TextBox
        Implements ISupportInitialize

        Public Property Label As C1Label
        Public Property VerticalAlign As VerticalAlignEnum
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBaseStyle As VisualStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
