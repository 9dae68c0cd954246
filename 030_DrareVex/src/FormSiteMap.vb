' A Windows Forms dialog that builds an XML sitemap for a local web folder and lets the user set
' each page's change frequency and priority. On first activation it scans the folder tree into an
' in-memory document with one url entry per page, merges values from any existing sitemap.xml, and
' lists every entry in a flat tree view whose nodes carry their XmlNode in Tag. Edits are written
' back to the previously selected node when the selection moves or OK is pressed. OK then rewrites
' sitemap.xml with absolute URLs. Window size and position persist in the current user's registry.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.IO

Imports LMHypKernelWrp9
Imports LMHypPageWRP9
Imports LMHypTxtWRP9

Public Class FormSiteMap
    Inherits Form
    ''' <summary>
    ''' True only while LoadWindowState applies stored values, so SaveWindowState does not write
    ''' during that time.
    ''' </summary>
    Private m_loadingReg As Boolean = False
    ''' <summary>
    ''' The node whose combo edits are still pending; UpdateCurrentNode writes them back before the
    ''' selection changes.
    ''' </summary>
    Private m_currenttreenode As TreeNode = Nothing
    ''' <summary>
    ''' Site folder. It must end with a path separator, because "sitemap.xml" is appended to it
    ''' directly and its length is used to cut relative paths.
    ''' </summary>
    Private m_path As String
    ''' <summary>
    ''' Working sitemap. Entry 0 is always the site root URL; later entries hold "./"-relative page
    ''' paths.
    ''' </summary>
    Public m_xmld As Xml.XmlDocument
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' The order must match the items of ComboboChangeFreq, because selected indexes are mapped
    ''' through this array in both directions.
    ''' </summary>
    Private m_changefreq() As String = {"always", "hourly", "daily", "weekly", "monthly", "yearly", "never"}
    Private m_ResMan As Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)
    Private m_kernel As CLMKernel

    Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal path As String)
        MyBase.New()
        InitializeComponent()

        m_path = path
        m_kernel = kernel
        LoadWindowState()

        ' In the jQuery Mobile edition, mobile.ico is loaded from the executable's folder.
        If CType(m_kernel, ILMKernel).isjQueryMobileVersion() Then
            Dim fic1 As IO.FileInfo = New System.IO.FileInfo(Application.ExecutablePath)
            Me.Icon = New Drawing.Icon(fic1.Directory.FullName & "\mobile.ico")
        End If
    End Sub


    ''' <summary>
    ''' Activation can happen many times; the flag limits the load to the first one, after the
    ''' handle and controls exist.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        If (m_blnInitDone = True) Then Exit Sub
        m_blnInitDone = True

        ' Starts with the placeholder name, so LoadPages seeds the root entry with it unless
        ' sitemap.xml supplies a real URL.
        TextWebSite.Text = LabelWebName.Text

        ' Order matters: LoadSiteMap merges into the entries LoadPages creates, and AddInTreeview
        ' then lists the merged result.
        LoadPages()
        LoadSiteMap()
        AddInTreeview()

    End Sub

    ''' <summary>
    ''' Merges an existing sitemap.xml into m_xmld: the first entry supplies the site URL, and later
    ''' entries update matching pages. Lastmod is never taken from the file, so file dates from the
    ''' scan are kept. A missing file, or any error during the merge, leaves the scan defaults as
    ''' they are.
    ''' </summary>
    Private Sub LoadSiteMap()
        Dim filep As String = m_path & "sitemap.xml"
        Dim xmls As String
        Dim xmld As Xml.XmlDocument = New System.Xml.XmlDocument
        Dim stream As StreamReader
        Try
            stream = New StreamReader(filep)
            xmls = stream.ReadToEnd()
            stream.Close()
            ' Giving each url an empty default namespace puts url and its children outside the
            ' sitemap namespace. This lets the unprefixed XPath "loc" below match them;
            ' SaveSiteMap removes the same attribute again.
            xmls = xmls.Replace("<url>", "<url xmlns=""" & """>")
        Catch exp As Exception
            Exit Sub
        End Try


        Try
            xmld.LoadXml(xmls)


            Dim xmllist As Xml.XmlNodeList
            Dim blnsitemap As Boolean = False
            xmllist = xmld.GetElementsByTagName("url")
            ' The first url is the site root. The text box takes its value so the relative paths
            ' below can be cut against it.
            TextWebSite.Text = xmllist(0).SelectSingleNode("loc").InnerText

            Dim xmllistmgr As Xml.XmlNodeList
            xmllistmgr = m_xmld.GetElementsByTagName("url")
            xmllistmgr(0).SelectSingleNode("loc").InnerXml = xmllist(0).SelectSingleNode("loc").InnerXml
            If xmllist(0).SelectSingleNode("changefreq") IsNot Nothing Then xmllistmgr(0).SelectSingleNode("changefreq").InnerText = xmllist(0).SelectSingleNode("changefreq").InnerText
            If xmllist(0).SelectSingleNode("priority") IsNot Nothing Then xmllistmgr(0).SelectSingleNode("priority").InnerText = xmllist(0).SelectSingleNode("priority").InnerText

            For i As Integer = 1 To xmllist.Count - 1

                Dim xmlfileref As Object = xmllist(i).SelectSingleNode("loc").InnerText
                Dim fileref As String = "." & Mid(xmlfileref, TextWebSite.Text.Length)
                ' Pages in the file that no longer exist on disk find no match and are dropped.
                Dim fileref2 As Xml.XmlNode = Find(fileref)
                If fileref2 Is Nothing = False Then
                    If xmllist(i).SelectSingleNode("changefreq") IsNot Nothing Then fileref2.SelectSingleNode("changefreq").InnerText = xmllist(i).SelectSingleNode("changefreq").InnerText
                    If xmllist(i).SelectSingleNode("priority") IsNot Nothing Then fileref2.SelectSingleNode("priority").InnerText = xmllist(i).SelectSingleNode("priority").InnerText
                End If
            Next
        Catch exp As Exception
        End Try

        xmld = Nothing
    End Sub

    ''' <summary>
    ''' Linear search over m_xmld for the first url whose loc text equals fileref exactly
    ''' (case-sensitive); returns Nothing when there is no match.
    ''' </summary>
    Private Function Find(ByVal fileref As String) As Xml.XmlNode
        Dim xmllist As Xml.XmlNodeList
        xmllist = m_xmld.GetElementsByTagName("url")

        Dim item As Xml.XmlNode
        For Each item In xmllist
            Dim xmlfileref As Object = item.SelectSingleNode("loc").InnerText
            If xmlfileref = fileref Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Creates a fresh m_xmld with the root entry (defaults monthly, 0.5, and an early lastmod) and
    ''' then adds every page found under m_path.
    ''' </summary>
    Private Sub LoadPages()
        Dim xmls As String = "<?xml version=""1.0"" encoding=""utf-8"" ?>"
        xmls = xmls + "<urlset xmlns=""http://www.sitemaps.org/schemas/sitemap/0.9"">"
        xmls = xmls + "</urlset>"

        m_xmld = New Xml.XmlDocument
        m_xmld.LoadXml(xmls)

        Dim element As Xml.XmlElement
        Dim subelement As Xml.XmlElement
        element = m_xmld.CreateElement("url")
        subelement = m_xmld.CreateElement("loc")
        ' CDATA keeps characters such as "&" in URLs from being parsed as markup.
        subelement.InnerXml = "<![CDATA[" & TextWebSite.Text & "]]>"
        element.AppendChild(subelement)
        subelement = m_xmld.CreateElement("changefreq")
        subelement.InnerText = "monthly"
        element.AppendChild(subelement)
        subelement = m_xmld.CreateElement("priority")
        subelement.InnerText = "0.5"
        element.AppendChild(subelement)
        subelement = m_xmld.CreateElement("lastmod")
        subelement.InnerText = "1900-01-01"
        element.AppendChild(subelement)

        Dim xmllist As Xml.XmlNodeList
        xmllist = m_xmld.GetElementsByTagName("urlset")
        xmllist(0).AppendChild(element)


        Dim d As System.IO.DirectoryInfo
        d = New IO.DirectoryInfo(m_path)
        ' subelement still refers to the root's lastmod node, so the scan can raise it to the
        ' newest page date.
        MountListFiles(d, subelement)
    End Sub

    ''' <summary>
    ''' Depth-first walk: the files of a folder are added before its subfolders are visited. Each
    ''' qualifying page becomes a url entry, and nodelastmod is raised to the newest file date seen
    ''' anywhere in the tree.
    ''' </summary>
    Private Sub MountListFiles(ByVal startdir As IO.DirectoryInfo, ByVal nodelastmod As Xml.XmlElement)
        If startdir.Exists = False Then Exit Sub

        Dim lastmod As DateTime
        Dim xmlobject As Object = nodelastmod.InnerText
        ' Parses the "yyyy-MM-dd" text by position: "1900-01-01" gives year 1900, month 1, day 1.
        ' It is re-read on each call, so dates raised in sibling folders carry over.
        lastmod = New DateTime(CInt(Mid(xmlobject, 1, 4)), CInt(Mid(xmlobject, 6, 2)), CInt(Mid(xmlobject, 9, 2)))

        Dim xmllist As Xml.XmlNodeList
        xmllist = m_xmld.GetElementsByTagName("urlset")

        Dim aF As System.IO.FileInfo
        Dim aFiles As IO.FileInfo() = startdir.GetFiles()
        For Each aF In aFiles
            Dim extension As String = aF.Extension.ToLower()
            If extension = ".htm" Or extension = ".html" Or extension = ".asp" Or extension = ".php" Then
                Dim filename As String = aF.Name.ToLower()
                ' These three names are skipped whatever their case, because the name is
                ' lower-cased first.
                If filename = "lmpasswdlg.html" Or filename = "lmpasswerror.html" Or filename = "lmpasswpopfail.html" Then
                    Continue For
                End If

                Dim element2 As Xml.XmlElement
                element2 = m_xmld.CreateElement("url")

                Dim fileref As String
                Dim subelement2 As Xml.XmlElement
                ' Cut at the last character of m_path: with m_path "C:\site\" (8 chars),
                ' "C:\site\a\b.html" gives ".\a\b.html", which becomes "./a/b.html" below.
                fileref = "." & Mid(aF.FullName, m_path.Length())
                subelement2 = m_xmld.CreateElement("loc")
                subelement2.InnerXml = "<![CDATA[" & fileref.Replace("\", "/") & "]]>"
                element2.AppendChild(subelement2)
                subelement2 = m_xmld.CreateElement("changefreq")
                subelement2.InnerText = "monthly"
                element2.AppendChild(subelement2)

                subelement2 = m_xmld.CreateElement("priority")
                subelement2.InnerText = "0.5"
                element2.AppendChild(subelement2)

                subelement2 = m_xmld.CreateElement("lastmod")
                subelement2.InnerText = Format(aF.LastWriteTime.Year, "0000") & "-" & Format(aF.LastWriteTime.Month, "00") & "-" & Format(aF.LastWriteTime.Day, "00")
                element2.AppendChild(subelement2)

                ' LastWriteTime keeps its time of day while lastmod is midnight, so a file from
                ' the same day also passes, but the stored date does not change.
                If aF.LastWriteTime > lastmod Then
                    nodelastmod.InnerText = subelement2.InnerText

                    lastmod = New Date(aF.LastWriteTime.Year, aF.LastWriteTime.Month, aF.LastWriteTime.Day)
                End If
                xmllist(0).AppendChild(element2)
            End If
        Next
        Dim adirs As System.IO.DirectoryInfo()
        adirs = startdir.GetDirectories()
        Dim adir As System.IO.DirectoryInfo
        For Each adir In adirs
            MountListFiles(adir, nodelastmod)
        Next
    End Sub

    ''' <summary>
    ''' Adds one top-level node per url in document order, so node 0 is always the root entry that
    ''' TextWebSite_Validating renames.
    ''' </summary>
    Private Sub AddInTreeview()

        Dim xmllist As Xml.XmlNodeList
        xmllist = m_xmld.GetElementsByTagName("url")


        Dim item As Xml.XmlNode
        Dim itemtreeview As TreeNode
        For Each item In xmllist
            itemtreeview = New TreeNode(item.SelectSingleNode("loc").InnerText)
            itemtreeview.Tag = item
            TreeView1.Nodes.Add(itemtreeview)
        Next

    End Sub

    ''' <summary>
    ''' Copies the combo selections into the XmlNode of the previously selected tree node. It must
    ''' run before m_currenttreenode changes, or those edits are lost.
    ''' </summary>
    Private Sub UpdateCurrentNode()
        If m_currenttreenode Is Nothing Then
            Exit Sub
        End If

        Dim xmlnode As Xml.XmlNode
        xmlnode = CType(m_currenttreenode.Tag, Xml.XmlNode)
        If xmlnode Is Nothing Then
            Exit Sub
        End If

        xmlnode.SelectSingleNode("changefreq").InnerText = m_changefreq(ComboboChangeFreq.SelectedIndex)
        xmlnode.SelectSingleNode("priority").InnerText = CType(ComboPriority.SelectedItem, String)
    End Sub

    ''' <summary>
    ''' Builds a separate output document from m_xmld. The root loc is written as-is; every other
    ''' loc becomes the site URL plus the path without its leading "./". The document is saved, and
    ''' then the file text is rewritten to drop the empty namespace attribute.
    ''' </summary>
    Private Sub SaveSiteMap()
        Dim count As Object
        Dim xmls As String = "<?xml version=""1.0"" encoding=""utf-8"" ?>"
        xmls = xmls + "<urlset xmlns=""http://www.sitemaps.org/schemas/sitemap/0.9"">"
        xmls = xmls + "</urlset>"

        Dim xmld As Xml.XmlDocument = New Xml.XmlDocument
        xmld.LoadXml(xmls)

        Dim xmllist As Xml.XmlNodeList
        xmllist = m_xmld.GetElementsByTagName("url")
        Dim xmllistdest As Xml.XmlNodeList
        xmllistdest = xmld.GetElementsByTagName("urlset")

        Dim xmlnode As Xml.XmlNode
        Dim element As Xml.XmlElement
        Dim subelement As Xml.XmlElement
        For Each xmlnode In xmllist
            element = xmld.CreateElement("url")

            subelement = xmld.CreateElement("loc")
            ' count starts as Nothing, which compares equal to 0, so only the first entry takes
            ' this branch. After "count += 1" it is 1.
            If count = 0 Then
                subelement.InnerXml = "<![CDATA[" & xmlnode.SelectSingleNode("loc").InnerText & "]]>"
            Else
                subelement.InnerXml = "<![CDATA[" & TextWebSite.Text & Mid(xmlnode.SelectSingleNode("loc").InnerText, 3) & "]]>"
            End If
            element.AppendChild(subelement)

            subelement = xmld.CreateElement("changefreq")
            subelement.InnerXml = xmlnode.SelectSingleNode("changefreq").InnerXml
            element.AppendChild(subelement)

            subelement = xmld.CreateElement("priority")
            subelement.InnerXml = xmlnode.SelectSingleNode("priority").InnerXml
            element.AppendChild(subelement)

            subelement = xmld.CreateElement("lastmod")
            subelement.InnerXml = xmlnode.SelectSingleNode("lastmod").InnerXml
            element.AppendChild(subelement)

            xmllistdest(0).AppendChild(element)
            count += 1
        Next

        Dim filep As String = m_path & "sitemap.xml"
        xmld.Save(filep)

        Dim stream As StreamReader = New StreamReader(filep)
        Dim xmlstream As String = stream.ReadToEnd()
        stream.Close()
        ' url elements created without a namespace are serialized with xmlns="" under the
        ' namespaced urlset; stripping it makes them inherit the sitemap namespace in the file.
        xmlstream = xmlstream.Replace("<url xmlns=""" & """>", "<url>")

        Dim streamw As StreamWriter = New StreamWriter(filep, False)
        streamw.Write(xmlstream)
        streamw.Close()

    End Sub

    ''' <summary>
    ''' Rejects an empty URL or one without an http: or https: scheme. Cancel in the message box
    ''' restores the previous text; any other answer keeps focus in the box. A valid URL gets a
    ''' trailing "/" and is copied to the root entry and to tree node 0.
    ''' </summary>
    Private Sub TextWebSite_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextWebSite.Validating
        If TextWebSite.Text = "" Then
            Dim result As Integer = MsgBox(m_ResMan.GetString("RES_ERROREMPTY"), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.OkCancel, m_ResMan.GetString("RES_ERROR"))
            If result = MsgBoxResult.Cancel Then
                TextWebSite.Undo()
            Else
                e.Cancel = True
            End If
            Exit Sub
        End If

        If TextWebSite.Text.StartsWith("http:") = False And TextWebSite.Text.StartsWith("https:") = False Then
            Dim result As Integer = MsgBox(m_ResMan.GetString("RES_BADLINK"), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.OkCancel, m_ResMan.GetString("RES_ERROR"))
            If result = MsgBoxResult.Cancel Then
                TextWebSite.Undo()
            Else
                e.Cancel = True
            End If
            Exit Sub
        End If

        ' Mid at the last position returns the final character.
        If Mid(TextWebSite.Text, TextWebSite.Text.Length) <> "/" Then
            TextWebSite.Text = TextWebSite.Text + "/"
        End If

        Dim xmllist As Xml.XmlNodeList
        xmllist = m_xmld.GetElementsByTagName("url")
        xmllist(0).SelectSingleNode("loc").InnerXml = "<![CDATA[" & TextWebSite.Text() & "]]>"
        TreeView1.Nodes(0).Text = TextWebSite.Text
    End Sub

    ''' <summary>
    ''' Saves the edits of the node being left, then shows the values of the new node. If its
    ''' changefreq text is not in m_changefreq, the combo keeps its previous selection.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        UpdateCurrentNode()

        m_currenttreenode = TreeView1.SelectedNode

        If TreeView1.SelectedNode Is Nothing Then
            PanelItem.Enabled = False
            Exit Sub
        End If

        PanelItem.Enabled = True

        Dim xmlnode As Xml.XmlNode
        xmlnode = CType(TreeView1.SelectedNode.Tag, Xml.XmlNode)

        Dim count As Integer = 0
        Dim xmlobject As Object = xmlnode.SelectSingleNode("changefreq").InnerText

        Dim itemcombo As String
        For Each itemcombo In m_changefreq
            If (itemcombo = xmlobject) Then
                ComboboChangeFreq.SelectedIndex = count
                Exit For
            End If
            count += 1
        Next

        ' Selection works only when the stored priority text equals one of the combo's item
        ' strings.
        ComboPriority.SelectedItem = xmlnode.SelectSingleNode("priority").InnerText
        LabelLastMod.Text = xmlnode.SelectSingleNode("lastmod").InnerText
    End Sub

    ''' <summary>
    ''' Any close, including the title-bar button, saves the window state through the cancel path.
    ''' </summary>
    Private Sub FormSiteMap_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ButCancel_Click(Nothing, Nothing)
    End Sub

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        ' The placeholder is still in the box, so no real site URL was given. DialogResult None
        ' keeps the dialog open.
        If TextWebSite.Text = LabelWebName.Text Then
            MsgBox(m_ResMan.GetString("RES_MUSTCHANGEWEBSITE"), MsgBoxStyle.OkOnly, m_ResMan.GetString("RES_WARNING"))
            TextWebSite.Focus()
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' Commits the edits of the currently selected node, which no selection change has flushed
        ' yet.
        UpdateCurrentNode()

        SaveSiteMap()
        SaveWindowState()
        Me.Close()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        SaveWindowState()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the state under the kernel's registry base. Size and position are stored only in the
    ''' Normal state, so maximized or minimized bounds never replace the restored ones.
    ''' </summary>
    Function SaveWindowState()
        If m_kernel Is Nothing Then Exit Function
        If m_loadingReg Then Exit Function

        Dim KeyBase As String
        CType(m_kernel, ILMKernel).GetRegKeyBase(KeyBase)
        KeyBase = KeyBase & "Environnement\FormSiteMap"

        Dim key As Microsoft.Win32.RegistryKey
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyBase, True)
        If key Is Nothing Then
            key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyBase)
            If key Is Nothing Then Exit Function
        End If
        ' Saved as Manual, so the next load uses the stored X and Y.
        key.SetValue("StartPosition", CInt(FormStartPosition.Manual))
        key.SetValue("WindowState", CInt(Me.WindowState))

        If Me.WindowState = FormWindowState.Normal Then
            key.SetValue("Width", Me.Width)
            key.SetValue("Height", Me.Height)

            key.SetValue("X", Me.Location.X)
            key.SetValue("Y", Me.Location.Y)
        End If
        key.Close()
    End Function

    ''' <summary>
    ''' Called from the constructor after InitializeComponent, so designer values serve as defaults
    ''' for any missing registry value. When the key is absent it is created and the form centres on
    ''' its parent.
    ''' </summary>
    Function LoadWindowState()
        If m_kernel Is Nothing Then Exit Function

        m_loadingReg = True

        Dim KeyBase As String
        CType(m_kernel, ILMKernel).GetRegKeyBase(KeyBase)
        KeyBase = KeyBase & "Environnement\FormSiteMap"

        Dim key As Microsoft.Win32.RegistryKey
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyBase, True)
        If key Is Nothing Then
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyBase)
            If key Is Nothing Then
                m_loadingReg = False
                Exit Function
            End If
        End If
        Me.StartPosition = key.GetValue("StartPosition", FormStartPosition.CenterParent)
        Me.Width = key.GetValue("Width", Me.Width)
        Me.Height = key.GetValue("Height", Me.Height)
        Me.Location = New Point(key.GetValue("X", Me.Location.X), key.GetValue("Y", Me.Location.Y))
        Me.WindowState = key.GetValue("WindowState", FormWindowState.Normal)
        key.Close()

        m_loadingReg = False
    End Function
End Class
