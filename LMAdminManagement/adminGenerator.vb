Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Writes the PHP page of the project's admin area (project tab: admin on, user, password). The
''' engine calls it on export when the admin area is on. The page asks for the user and password,
''' keeps the login in the PHP session, and then lists the site's pages with a logout link. The
''' password is kept in the page only as its SHA-256 hash.
''' </summary>
Public Class adminGenerator
    Private m_projectFolder As String
    Private m_adminFolder As String
    Private m_userName As String
    Private m_userPassword As String

    ''' <param name="projectFolder">folder of the exported site</param>
    ''' <param name="adminFolder">folder of the admin area, absolute or relative to projectFolder</param>
    Public Sub New(ByVal projectFolder As String, ByVal adminFolder As String, ByVal userName As String, ByVal userPassword As String)
        m_projectFolder = If(projectFolder, "")
        m_adminFolder = If(adminFolder, "")
        m_userName = If(userName, "")
        m_userPassword = If(userPassword, "")
    End Sub

    ''' <summary>Writes pageName (".php" added when it has no extension) into the admin folder and returns its path.</summary>
    Public Function GeneratePHPAdminPage(ByVal pageName As String) As String
        Dim folder As String = m_adminFolder
        If Not Path.IsPathRooted(folder) Then folder = Path.Combine(m_projectFolder, folder)
        Directory.CreateDirectory(folder)
        If Path.GetExtension(pageName) = "" Then pageName &= ".php"
        Dim filename As String = Path.Combine(folder, pageName)

        ' The site's pages are listed from the project folder, seen from the admin folder.
        Dim siteRoot As String = RelativePath(folder, m_projectFolder)

        Dim php As New StringBuilder()
        php.Append("<?php" & vbLf)
        php.Append("session_start();" & vbLf)
        php.Append("$admin_user = '" & PhpString(m_userName) & "';" & vbLf)
        php.Append("$admin_hash = '" & PasswordHash(m_userPassword) & "';" & vbLf)
        php.Append("$site_root = '" & PhpString(siteRoot) & "';" & vbLf)
        php.Append("$error = '';" & vbLf)
        php.Append("if (isset($_GET['logout'])) { $_SESSION = array(); session_destroy(); header('Location: ' . basename(__FILE__)); exit; }" & vbLf)
        php.Append("if (isset($_POST['user'], $_POST['password'])) {" & vbLf)
        php.Append("  if (hash_equals($admin_user, (string)$_POST['user']) && hash_equals($admin_hash, hash('sha256', (string)$_POST['password']))) {" & vbLf)
        php.Append("    session_regenerate_id(true); $_SESSION['admin_logged'] = true;" & vbLf)
        php.Append("  } else { $error = 'Wrong user or password.'; }" & vbLf)
        php.Append("}" & vbLf)
        php.Append("$logged = !empty($_SESSION['admin_logged']);" & vbLf)
        php.Append("?>" & vbLf)
        php.Append("<!DOCTYPE html>" & vbLf)
        php.Append("<html><head><meta charset='utf-8'><title>Administration</title></head><body>" & vbLf)
        php.Append("<?php if (!$logged) { ?>" & vbLf)
        php.Append("<h1>Administration</h1>" & vbLf)
        php.Append("<?php if ($error != '') echo '<p>' . htmlspecialchars($error) . '</p>'; ?>" & vbLf)
        php.Append("<form method='post' action=''>" & vbLf)
        php.Append("<p><label>User <input type='text' name='user'></label></p>" & vbLf)
        php.Append("<p><label>Password <input type='password' name='password'></label></p>" & vbLf)
        php.Append("<p><input type='submit' value='Log in'></p>" & vbLf)
        php.Append("</form>" & vbLf)
        php.Append("<?php } else { ?>" & vbLf)
        php.Append("<h1>Administration</h1>" & vbLf)
        php.Append("<ul>" & vbLf)
        php.Append("<?php foreach (array_merge(glob($site_root . '*.htm*'), glob($site_root . '*.php')) as $page) { ?>" & vbLf)
        php.Append("<li><a href='<?php echo htmlspecialchars($page); ?>'><?php echo htmlspecialchars(basename($page)); ?></a></li>" & vbLf)
        php.Append("<?php } ?>" & vbLf)
        php.Append("</ul>" & vbLf)
        php.Append("<p><a href='?logout=1'>Log out</a></p>" & vbLf)
        php.Append("<?php } ?>" & vbLf)
        php.Append("</body></html>" & vbLf)

        File.WriteAllText(filename, php.ToString(), New UTF8Encoding(False))
        Return filename
    End Function

    ' Text for a single-quoted PHP string.
    Private Shared Function PhpString(ByVal s As String) As String
        Return s.Replace("\", "\\").Replace("'", "\'")
    End Function

    Private Shared Function PasswordHash(ByVal s As String) As String
        Using sha As SHA256 = SHA256.Create()
            Dim hash() As Byte = sha.ComputeHash(Encoding.UTF8.GetBytes(s))
            Return BitConverter.ToString(hash).Replace("-", "").ToLowerInvariant()
        End Using
    End Function

    ' Path of toFolder seen from fromFolder, with "/" separators and a trailing "/" ("" when equal).
    Private Shared Function RelativePath(ByVal fromFolder As String, ByVal toFolder As String) As String
        Dim fromParts() As String = Path.GetFullPath(fromFolder).TrimEnd("\"c, "/"c).Split("\"c, "/"c)
        Dim toParts() As String = Path.GetFullPath(toFolder).TrimEnd("\"c, "/"c).Split("\"c, "/"c)
        Dim common As Integer = 0
        While common < fromParts.Length AndAlso common < toParts.Length AndAlso _
              String.Equals(fromParts(common), toParts(common), StringComparison.OrdinalIgnoreCase)
            common += 1
        End While
        Dim rel As New StringBuilder()
        For i As Integer = common To fromParts.Length - 1
            rel.Append("../")
        Next
        For i As Integer = common To toParts.Length - 1
            rel.Append(toParts(i)).Append("/")
        Next
        Return rel.ToString()
    End Function
End Class
