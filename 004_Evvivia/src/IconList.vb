''' <summary>
''' Icons by name, such as the column icons of a Table.
''' </summary>
Friend Class IconList
    Friend ReadOnly Images As New ImageList

    ''' <summary>
    ''' Nothing when there is no icon of that name.
    ''' </summary>
    Friend Function GetIcon(ByVal name As String) As Bitmap
        Return TryCast(Images.Images(name), Bitmap)
    End Function
End Class
