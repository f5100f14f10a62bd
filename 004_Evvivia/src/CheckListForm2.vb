''' <summary>
''' Checked-values filter: a list of values to tick plus one extra check box.
''' </summary>
Friend Class CheckListForm2

    Private ttb As Table
    Private edc As Col

End Class
