''' <summary>
''' Typed data set of the aldaVik activity log, kept in SystemData\ActivityLog.xml. One row is
''' written for each page sent to the service.
''' </summary>
<System.ComponentModel.DesignerCategory("Code")> _
Public Class dsActivity
    Inherits DataSet

    Public Sub New()
        MyBase.New("dsActivity")
        Me.Tables.Add(New ActivityLogDataTable)
    End Sub

    Public Class ActivityLogDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("ActivityLog")
            Me.Columns.Add("activityDateTime", GetType(DateTime))
            Me.Columns.Add("activityDescription", GetType(String))
            Me.Columns.Add("aldaVikRequest", GetType(Boolean))
        End Sub

        Public Sub AddActivityLogRow(row As DataRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function CreateInstance() As DataTable
            Return New ActivityLogDataTable
        End Function
    End Class

End Class
