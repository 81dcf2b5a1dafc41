' Volume flow unit codes, kept in the UNITS module beside Length and Percent.
Partial Module UNITS

    Friend Enum VolumeFlow

        m3_sec = 1347
        m3_hour = 1349
        liter_sec = 1351

    End Enum

End Module
