''' <summary>
''' A local database provider that Helpers.DBProviderFactory finds by its type name; the factory
''' hands out an UnknownDBProvider for a name that no provider has.
''' </summary>
Public Interface IDBProvider
End Interface

''' <summary>Stands for a database type that no provider knows: it does nothing.</summary>
Public Class UnknownDBProvider
    Implements IDBProvider
End Class
