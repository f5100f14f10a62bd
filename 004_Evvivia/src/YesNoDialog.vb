' Keeps separate yes and no flags and a DataCol, all open to code in the same assembly.
Partial Class YesNoDialog

    Friend _isYes As Boolean
    Friend _isNo As Boolean
    Friend _columnData As DataCol

End Class
