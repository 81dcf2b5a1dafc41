Partial Module UNITS

    ' Percent
    Friend Const Percent As Integer = 1342

End Module
