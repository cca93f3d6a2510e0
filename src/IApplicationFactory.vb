'''<summary>
'''Defines the apis for the application factory class.
'''</summary>
Public Interface IApplicationFactory

    ''' <summary>
    ''' Matches the signature of IInFoDatApplicationContext.CreateDomainObjectFactoryAdapter.
    ''' </summary>
    Function CreateDomainObjectFactoryAdapter(Of T)() As IDomainObjectFactoryAdapter

End Interface
