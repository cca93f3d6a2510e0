''' <summary>
''' Command contract with one parameterless ProcessAction method returning nothing.
''' </summary>
Public Interface IProcessActionCommand

    Sub ProcessAction()

End Interface
