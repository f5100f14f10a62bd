' Declares alignment, diagonal and line-style values in the XLS namespace. Both alignment sets use
' -1 for Undefined, below every real value, and their 0 member (General or Top) is what an unset
' value gives. LineStyleEnum runs 0 to 13, with None as 0.
Namespace XLS

    Public Enum AlignHorzEnum
        Center = 2
        Fill = 4
        General = 0
        Justify = 5
        Left = 1
        Right = 3
        Selection = 6
        Undefined = -1
    End Enum

    Public Enum AlignVertEnum
        Bottom = 2
        Center = 1
        Justify = 3
        Top = 0
        Undefined = -1
    End Enum

    Public Enum DiagonalEnum
        Backward = 2
        Forward = 1
        None = 0
    End Enum

    Public Enum LineStyleEnum
        Dashed = 3
        Dotted = 4
        [Double] = 6
        Hair = 7
        Medium = 2
        MediumDashDotDotted = 12
        MediumDashDotted = 10
        MediumDashed = 8
        None = 0
        SlantedMediumDashDotted = 13
        Thick = 5
        Thin = 1
        ThinDashDotDotted = 11
        ThinDashDotted = 9
    End Enum

End Namespace
