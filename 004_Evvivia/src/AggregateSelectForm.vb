Option Compare Text
Friend Class AggregateSelectForm
  ''' <summary>
  ''' Declared Friend so other code in this assembly can read the selected text directly.
  ''' </summary>
  Friend _selectedText As String
  Private m_aggregateType As AggregateEnum
  Private dt As Table
End Class
