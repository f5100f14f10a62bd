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

        Public Sub New()
        End Sub

        Friend Sub New(ByVal engine As BarcodeEngine)
            MyBase.New(engine)
        End Sub
    End Class

    ''' <summary>
    ''' The controls of a form, found by name (case-insensitive), in the order they were added.
    ''' </summary>
    Public Class ControlCollection
        Implements IEnumerable(Of Control)

        Private ReadOnly _items As New Dictionary(Of String, Control)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Typed Object, so callers reach the members of the control's own kind (Value, Checked,
        ''' TabPages ...) late-bound, or cast it to its kind.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return _items(name)
            End Get
        End Property

        Friend Sub Add(ByVal ctl As Control)
            _items(ctl.Name) = ctl
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Control) Implements IEnumerable(Of Control).GetEnumerator
            Return _items.Values.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
