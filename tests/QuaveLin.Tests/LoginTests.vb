Imports System.Reflection

''' <summary>
''' The login: user ID and password typed into the login window, its Login button pressed, checked
''' against the seeded UserAccount row (SimpleHash MD5) in the database that DatabaseFixture makes.
''' </summary>
<Collection("Database")>
Public Class LoginTests
    ' The seed of schema.sql: the one user a first login needs.
    Private Const SeedUserID As String = "admin"
    Private Const SeedPassword As String = "admin"
    Private Const SeedGroupID As String = "ADMIN"

    <Fact>
    Public Sub Seeded_user_logs_in()
        Using boxes As New MessageBoxes
            Dim frm = Login(SeedUserID, SeedPassword)
            Assert.Empty(boxes.Texts)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal(SeedGroupID, frm.GroupID)
        End Using
    End Sub

    <Fact>
    Public Sub Wrong_password_is_refused()
        Using boxes As New MessageBoxes
            Dim frm = Login(SeedUserID, SeedPassword & "x")
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
            Assert.Contains(boxes.Texts, Function(t) t.Contains("Invalid data."))
        End Using
    End Sub
End Class
