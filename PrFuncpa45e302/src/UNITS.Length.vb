' Length unit codes; ChangeNominalSizeUnit multiplies a size when its unit argument equals mm,
' else divides.
Partial Module UNITS

    Friend Enum Length

        mm = 1013
        inch = 1019

    End Enum

End Module
