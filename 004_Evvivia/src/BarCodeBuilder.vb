''' <summary>
''' Same name as its base in Evvivia.WinForm. References need the full namespace to tell them
''' apart.
''' </summary>
Public Class BarCodeBuilder
    Inherits Evvivia.WinForm.BarCodeBuilder

    Public Sub New()
    End Sub

    Friend Sub New(ByVal engine As BarcodeEngine)
        MyBase.New(engine)
    End Sub

    ''' <summary>
    ''' The labels of the table's rows, in their order: each row's barcode with the code of its
    ''' BindingField column, the caption of its BindingText column and, when BindingHumanReadableText
    ''' is set, that column's value under the bars; the other settings are this barcode's.
    ''' </summary>
    Public Function Build(ByVal table As Table) As List(Of Image)
        Dim labels As New List(Of Image)
        Dim code As String = Me.Code, text As String = Me.Text, human As String = Me.HumanReadableText
        Try
            For Each r As Row In table.Rows
                Me.Code = CStr(r(BindingField))
                If Not String.IsNullOrEmpty(BindingText) Then Me.Text = CStr(r(BindingText))
                If Not String.IsNullOrEmpty(BindingHumanReadableText) Then Me.HumanReadableText = CStr(r(BindingHumanReadableText))
                labels.Add(Me.Image)
            Next
        Finally
            Me.Code = code : Me.Text = text : Me.HumanReadableText = human
        End Try
        Return labels
    End Function

End Class
