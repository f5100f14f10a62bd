Namespace WinForm

    ''' <summary>
    ''' A grid in a form showing one record's columns (ControlTypeEnum.RecordGrid).
    ''' </summary>
    Public Class RecordGrid
        Inherits Control
    End Class

    ''' <summary>
    ''' A chart in a form; ChartBuilder builds on it.
    ''' </summary>
    Public Class Chart
        Inherits Control
    End Class

    ''' <summary>
    ''' The barcode control as the root BarCodeBuilder builds on it.
    ''' </summary>
    Public Class BarCodeBuilder
        Inherits BarCode
    End Class

    ''' <summary>
    ''' The controls of a form.
    ''' </summary>
    Friend Class ControlCollection
    End Class

End Namespace
