Imports System.Security.Cryptography
Imports System.Text

''' <summary>The admin page the engine writes on export when the project's admin area is on.</summary>
<TestFixture>
Public Class AdminGeneratorTests
    <Test>
    Public Sub AdminPageIsWrittenForTheUserAndPassword()
        Dim project As String = Path.Combine(Path.GetTempPath(), "adm" & Guid.NewGuid().ToString("N"))
        Try
            Dim gen As New LMAdminManagement.adminGenerator(project, "admin", "o'neil", "s3cret")
            Dim page As String = gen.GeneratePHPAdminPage("index")
            Assert.AreEqual(Path.Combine(project, "admin", "index.php"), page)
            Dim php As String = File.ReadAllText(page)
            Dim hash As String
            Using sha As SHA256 = SHA256.Create()
                hash = BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes("s3cret"))).Replace("-", "").ToLowerInvariant()
            End Using
            StringAssert.StartsWith("<?php", php)
            StringAssert.Contains("$admin_user = 'o\'neil';", php)
            StringAssert.Contains("$admin_hash = '" & hash & "';", php)
            StringAssert.Contains("$site_root = '../';", php)
            StringAssert.DoesNotContain("s3cret", php)
        Finally
            If Directory.Exists(project) Then Directory.Delete(project, True)
        End Try
    End Sub
End Class
