Partial Class CodeOutputForm

    ''' <summary>
    ''' Not declared WithEvents, so Handles clauses cannot bind to its events.
    ''' </summary>
    Private _richTextBox As System.Windows.Forms.RichTextBox

End Class
