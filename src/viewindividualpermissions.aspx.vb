Partial Public Class passwords_shared_viewindividualpermissions
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Looks up the password's title and its list's name by the PasswordID query value and stores
    ''' them in session; an ID with no matching row stores empty strings.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim password = GetTable("SELECT p.Title, l.Name FROM Passwords p JOIN PasswordLists l ON l.PasswordListID = p.PasswordListID WHERE p.PasswordID = @PasswordID")
        Session("Title") = If(password.Rows.Count = 0, "", password.Rows(0)("Title"))
        Session("PasswordList") = If(password.Rows.Count = 0, "", password.Rows(0)("Name"))
    End Sub

    Protected Sub RadGrid1_NeedDataSource(sender As Object, e As EventArgs) Handles RadGrid1.NeedDataSource
        ' One row per ACL entry, for a user or a group: COALESCE takes the user's name and site
        ' when a user joins and the group's otherwise, and ADSecurityGroup is FALSE where no group
        ' joins.
        RadGrid1.DataSource = GetTable("SELECT a.PasswordACLID, a.Permissions, a.SecurityGroupID, COALESCE(g.ADSecurityGroup, FALSE) AS ADSecurityGroup, a.UserID, " &
            "COALESCE(u.UserName, g.Name) AS UserSecurityGroup, a.AccessExpiresAt, a.AccessExpiresOnPasswordChange, a.AccessNotes, " &
            "COALESCE(u.SiteLocation, g.SiteLocation) AS SiteLocation, a.OneTimeAccess " &
            "FROM PasswordACL a LEFT JOIN Users u ON u.UserID = a.UserID LEFT JOIN SecurityGroups g ON g.SecurityGroupID = a.SecurityGroupID " &
            "WHERE a.PasswordID = @PasswordID ORDER BY a.PasswordACLID")
    End Sub

    Private Function GetTable(sql As String) As DataTable
        Dim table As New DataTable()
        Using adapter As New MySqlDataAdapter(sql, ConfigurationManager.ConnectionStrings("Security").ConnectionString)
            ' Both queries name their parameter @PasswordID, so this one binding from the query
            ' string serves either.
            adapter.SelectCommand.Parameters.AddWithValue("@PasswordID", Request.QueryString("PasswordID"))
            adapter.Fill(table)
        End Using
        Return table
    End Function

End Class
