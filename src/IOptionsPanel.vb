''' <summary>
''' Marks a form that is used to manage assigned user options to the 
''' form dialog framework class and registered with the application context.
''' </summary>
Public Interface IOptionsPanel
    Sub SetAsOptionPanel()
    ''' <summary>
    ''' OnOK and OnCancel carry the dialog's two outcomes to each panel.
    ''' </summary>
    Sub OnOK()
    Sub OnCancel()
End Interface
