' Stand-in for ComponentOne C1.Win.C1Preview.C1PrintPreviewDialog (not obtainable here): a modal window showing the
' generated document as plain text in a scrolling read-only view. Closing it returns Cancel. No printing engine.
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.C1Preview

Namespace C1.Win.C1Preview

    Public Class C1PrintPreviewDialog
        Inherits Form

        Private ReadOnly View As New TextBox With {
            .Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both,
            .MaxLength = Integer.MaxValue, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}
        Private ReadOnly CloseButton As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
        Private _document As C1PrintDocument

        Public Sub New()
            Text = "Print Preview"
            Size = New Size(1000, 700)
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(View)
            Controls.Add(CloseButton)
            CancelButton = CloseButton
        End Sub

        Public Property Document As C1PrintDocument
            Get
                Return _document
            End Get
            Set(value As C1PrintDocument)
                _document = value
                View.Text = If(value?.GeneratedText, "")
                View.Select(0, 0)
            End Set
        End Property
    End Class

End Namespace
