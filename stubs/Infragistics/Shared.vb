' Stand-in for the Infragistics.Shared namespace: 001 only imports it and uses nothing from it,
' so it holds a single empty module that makes the namespace exist. Not the maker's code.
Namespace Infragistics.Shared

    Friend Module SharedNamespace
    End Module

End Namespace
