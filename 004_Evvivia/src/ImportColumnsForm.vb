' A dialog that lists the database's tables through an ODBC connection and hands the chosen table
' and checked columns to the Importer Ie. The constructor fills the table list, and the import
' button writes Ie.NewTableName and Ie.Fields before returning OK. Each handler opens its own
' connection and closes it on every path.
Option Compare Text

Friend Class ImportColumnsForm

    ''' <summary>
    ''' Set by the caller before the dialog is shown.
    ''' </summary>
    Friend Ie As Importer
    ''' <summary>
    ''' Replaced by a new connection in each handler and closed before the handler returns.
    ''' </summary>
    Private Cn As System.Data.Odbc.OdbcConnection
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Cn = service.NewConnection
        Try
            Cn.Open()

            ' Passes "TABLE" as the fourth restriction on the schema request; the list gets each
            ' row's TABLE_NAME.
            Dim dt As System.Data.DataTable = service.GetSchema(Cn, "Tables", New String() {Nothing, Nothing, Nothing, "TABLE"})
            For Each dr As System.Data.DataRow In dt.Rows
                Me.lstTable.Items.Add(dr("TABLE_NAME"))
            Next

        Catch ex As Exception
            ' The dialog still opens, with an empty or partial table list.
            MessageBox.Show("无法读取数据库！", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cn.Close()
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        Me.Cn = service.NewConnection
        Try
            ' The connection is opened only to check that the database is reachable; nothing is
            ' read through it.
            Cn.Open()
            ' Ie is changed before the column check, so a rejected click still leaves the table
            ' name and Fields set.
            Me.Ie.NewTableName = Me.lstTable.Text
            Dim Fields As String = ""
            For Each Item As String In Me.lstCols.CheckedItems
                If Fields = "" Then
                    Fields = Item
                Else
                    Fields = Fields & "," & Item
                End If
            Next
            Me.Ie.Fields = Fields
            ' Checked after Fields is assigned, so Fields is "" when the warning shows.
            If lstCols.CheckedItems.Count = 0 Then
                MessageBox.Show("请至少选择一个列！", "信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.lstCols.Select()
                Cn.Close()
                Return
            End If
        Catch ex As Exception
            MessageBox.Show("无法介入到数据库！", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Cn.Close()
            Return
        End Try
        Me.Cn.Close()
        ' Setting DialogResult closes the dialog when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK


    End Sub


End Class
