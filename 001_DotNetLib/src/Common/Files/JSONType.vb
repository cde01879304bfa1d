' Enumerates the kinds of value a JSON value can take, plus undefined.
Namespace Common.Files
Public Enum JSONType
    [bool]
    [int]
    [double]
    [string]
    [object]
    array
    null
    undefined
End Enum
End Namespace
