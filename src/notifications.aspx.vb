''' <summary>
''' The page class in namespace ASP derives from this one, so RadMenu1_ItemClick must be reachable
''' from it.
''' </summary>
Public Class preferences_notifications
    Inherits MyBasePage

    ''' <summary>
    ''' The user's notification categories, each with a NotificationID of "0" when it is on and an
    ''' id of its own when the user turned it off, and the user's settings: whether administrators
    ''' configured the notifications, and the saved grid layout.
    ''' </summary>
    Private ReadOnly Property DataFile As String
        Get
            Return Server.MapPath("~/App_Data/notifications.xml")
        End Get
    End Property

    Private Function LoadNotifications() As DataSet
        Dim data As New DataSet()
        data.ReadXml(DataFile)
        Return data
    End Function

    Private Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Title = "Email Notifications"
        Dim user As DataRow = LoadNotifications().Tables("User").Rows(0)
        NotificationAlert.Visible = CBool(user("AdminConfigured"))
        If Not IsPostBack Then ApplyGridLayout(user)
    End Sub

    Private Sub RadGrid1_NeedDataSource(sender As Object, e As GridNeedDataSourceEventArgs) Handles RadGrid1.NeedDataSource
        RadGrid1.DataSource = LoadNotifications().Tables("Notification")
    End Sub

    ''' <summary>Turns the clicked row's category off when it is on, and on when it is off.</summary>
    Protected Sub RadMenu1_ItemClick(sender As Object, e As RadMenuEventArgs)
        Dim row As GridDataItem = CType(e.Item.NamingContainer, GridDataItem)
        Dim data As DataSet = LoadNotifications()
        Dim category As DataRow = data.Tables("Notification").Rows.Cast(Of DataRow)().First(Function(notification) notification("Category").Equals(row.GetDataKeyValue("Category")))
        SetEnabled(category, CStr(row.GetDataKeyValue("NotificationID")) <> "0")
        SaveNotifications(data)
    End Sub

    Private Sub EnableAllNotificationsButton_Click(sender As Object, e As EventArgs) Handles EnableAllNotificationsButton.Click
        SetAllEnabled(True)
    End Sub

    Private Sub DisableAllNotificationsButton_Click(sender As Object, e As EventArgs) Handles DisableAllNotificationsButton.Click
        SetAllEnabled(False)
    End Sub

    Private Sub SetAllEnabled(enabled As Boolean)
        Dim data As DataSet = LoadNotifications()
        For Each category As DataRow In data.Tables("Notification").Rows
            SetEnabled(category, enabled)
        Next
        SaveNotifications(data)
    End Sub

    ''' <summary>A category that is turned off gets the next free NotificationID; one that is on has "0".</summary>
    Private Sub SetEnabled(category As DataRow, enabled As Boolean)
        If enabled Then
            category("NotificationID") = "0"
        ElseIf CStr(category("NotificationID")) = "0" Then
            category("NotificationID") = CStr(category.Table.Rows.Cast(Of DataRow)().Max(Function(notification) CInt(notification("NotificationID"))) + 1)
        End If
    End Sub

    Private Sub SaveNotifications(data As DataSet)
        data.WriteXml(DataFile)
        RadGrid1.Rebind()
    End Sub

    ''' <summary>"Save" keeps the grid's layout; a number shows that many rows a page, 0 all of them.</summary>
    Private Sub GridActionsComboBox_SelectedIndexChanged(sender As Object, e As RadComboBoxSelectedIndexChangedEventArgs) Handles GridActionsComboBox.SelectedIndexChanged
        Select Case e.Value
            Case ""
            Case "Save"
                SaveGridLayout()
            Case Else
                SetPageSize(CInt(e.Value))
                RadGrid1.Rebind()
        End Select
    End Sub

    Private Sub SetPageSize(size As Integer)
        RadGrid1.AllowPaging = size > 0
        If size > 0 Then RadGrid1.PageSize = size
        RadGrid1.CurrentPageIndex = 0
    End Sub

    ''' <summary>Keeps the page size, the sort and each column's filter value for the user.</summary>
    Private Sub SaveGridLayout()
        Dim data As DataSet = LoadNotifications()
        Dim user As DataRow = data.Tables("User").Rows(0)
        user("GridPageSize") = If(RadGrid1.AllowPaging, RadGrid1.PageSize, 0)
        user("GridSortExpression") = RadGrid1.MasterTableView.SortExpressions.GetSortString()
        For Each column As GridTemplateColumn In RadGrid1.MasterTableView.Columns
            If column.AllowFiltering Then user("GridFilter" & column.UniqueName) = column.CurrentFilterValue
        Next
        data.WriteXml(DataFile)
    End Sub

    Private Sub ApplyGridLayout(user As DataRow)
        SetPageSize(CInt(user("GridPageSize")))
        RadGrid1.MasterTableView.SortExpressions.AddSortExpression(user("GridSortExpression").ToString())
        For Each column As GridTemplateColumn In RadGrid1.MasterTableView.Columns
            If column.AllowFiltering Then column.CurrentFilterValue = user("GridFilter" & column.UniqueName).ToString()
        Next
    End Sub

End Class
