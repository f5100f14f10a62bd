''' <summary>
''' Declares the contracts that implementing classes fulfil: calendar settings for a date editor,
''' binding by field name, starting and stopping tab-order setting, applying read-only state, and
''' undo. UndoBase adds Redo to the Undo that IUndoBase declares.
''' </summary>
Public Interface DateEditorInterface
    Property ShowWeekNumbers As Boolean
    Property CalendarDimensions As System.Drawing.Size
End Interface

Friend Interface DynaBnd
    Sub SetindField(ByVal fieldName As String)
End Interface

Public Interface IUndoBase
    Sub Undo()
End Interface

Public Interface InterfaceTabindexHandler
    Sub StartSetTabOrder()
    Sub StopSetTabOrder()
End Interface

Public Interface SetReadOnlyInterFace
    Sub SetReadOnlyProperty()
End Interface

Public Interface UndoBase
    Sub Undo()
    Sub Redo()
End Interface
