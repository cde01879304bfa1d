' Selects kilobyte, megabyte or gigabyte as the unit of a size.
Namespace Common.Files
Public Enum SizeUnit
    KByte
    MByte
    GByte
End Enum

End Namespace
