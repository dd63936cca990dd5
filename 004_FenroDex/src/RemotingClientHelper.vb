' Returns a proxy for a type that the remoting configuration registers as a well-known client
' type. The first call copies every registered entry into a table keyed by type. Later calls look
' the type up there and pass its URL to Activator.GetObject. Registrations made after that first
' call are never seen.
Option Strict On
Option Explicit On
Imports System.Runtime.Remoting

Module RemotingClientHelper

    Function GetClientObject(ByVal t As System.Type) As Object

        If isInit = False Then
            init()
            isInit = True
        End If

        Dim wkcte As WellKnownClientTypeEntry = CType(TypeTable(t), WellKnownClientTypeEntry)

        ' A type missing from the table makes the Hashtable indexer return Nothing, so the lookup
        ' fails with a RemotingException.
        If wkcte Is Nothing Then
            Throw New RemotingException("Type not registered as activated on client.")
        End If

        Return Activator.GetObject(wkcte.ObjectType, wkcte.ObjectUrl)

    End Function

    Private Sub init()

        TypeTable = New Hashtable()
        Dim wkctEntries() As WellKnownClientTypeEntry =
            RemotingConfiguration.GetRegisteredWellKnownClientTypes()
        Dim entry As WellKnownClientTypeEntry
        For Each entry In wkctEntries
            TypeTable.Add(entry.ObjectType, entry)
        Next entry

    End Sub

    Private isInit As Boolean = False
    Private TypeTable As IDictionary

End Module
