' Declares six enum values; Personnalisee comes first, so it gets value zero and is the default.
Namespace spinaltern
Public Enum TypeMontante
    Personnalisee
    Martingale
    DAlembert
    ContreDAlembert
    Fibonacci
    Labouchere
End Enum


End Namespace
