' Holds a C1Excel XLPictureShape in a Friend field of the Picture class.
Option Compare Text

Namespace XLS

    Public Class Picture

        Friend XLPicture As C1.C1Excel.XLPictureShape

    End Class

End Namespace
