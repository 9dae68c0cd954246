Imports System.ComponentModel

''' <summary>The link of an object as the property grid shows and edits it (CLink and its editor).</summary>
<TestFixture>
Public Class LinkTests
    Private Function RowNames(ByVal lk As CLink) As String()
        Return TypeDescriptor.GetProperties(lk, New Attribute() {BrowsableAttribute.Yes}).Cast(Of PropertyDescriptor)().Select(Function(p) p.Name).ToArray()
    End Function

    ' The grid's rows (browsable ones) come through GlobalizedObject: a web link offers the
    ' new-window rows, a mail link does not.
    <Test>
    Public Sub NewWindowRowsOnlyForLinksThatCanOpenAWindow()
        Dim obj As CLMObject
        Dim k As CLMKernel = KernelWithObject(obj)
        Dim web As String() = RowNames(LinkOf(k, obj, "http://example.org/"))
        Assert.That(web, Does.Contain("BrowserOpenInNewWindow").And.Contain("BrowserWindowProperties").And.Contain("Delay"))
        Assert.That(web, Has.None.EqualTo("branch"))
        Dim mail As String() = RowNames(LinkOf(k, obj, "mailto:a@example.org"))
        Assert.That(mail, Has.None.EqualTo("BrowserOpenInNewWindow"))
        Assert.That(mail, Does.Contain("Delay"))
    End Sub

    ' The link editor asks about the link just edited in the dialog, not the one the object had.
    <Test>
    Public Sub NewWindowCheckReadsTheLinkItIsGiven()
        Dim obj As CLMObject
        Dim k As CLMKernel = KernelWithObject(obj)
        Dim lk As CLink = LinkOf(k, obj, "http://example.org/")
        Assert.IsFalse(lk.IsCanOpenInNewWindow("mailto:a@example.org"))
        Assert.IsFalse(lk.IsCanOpenInNewWindow(""))
        lk.branch.LinkTo = "mailto:a@example.org"
        Assert.IsTrue(lk.IsCanOpenInNewWindow("http://example.org/"))
    End Sub

    ' Delay row: a negative delay is stored as 0, the change can be undone, text that is no number
    ' leaves the delay as it was.
    <Test>
    Public Sub DelayRowClampsAndIsUndoable()
        Dim obj As CLMObject
        Dim k As CLMKernel = KernelWithObject(obj)
        Dim lk As CLink = LinkOf(k, obj, "http://example.org/")
        lk.Delay = "2.5"
        Assert.AreEqual(2.5F, lk.branch.delay)
        lk.Delay = "abc"
        Assert.AreEqual(2.5F, lk.branch.delay)
        lk.Delay = "-2"
        Assert.AreEqual(0.0F, lk.branch.delay)
        Assert.AreEqual(1, k.IsUndoEnable)
        Assert.AreEqual("http://example.org/", lk.LinkTo)
    End Sub

    ' Link editor (grid "..." button): the link dialog edits a copy; OK writes the copy back into the
    ' link, Cancel leaves it. Needs the dialog's resources (FormBranch, LMTabWCBranch).
    <Test>
    Public Sub LinkDialogEditIsWrittenBackOnOkOnly()
        Dim obj As CLMObject
        Dim k As CLMKernel = KernelWithObject(obj)
        Dim lk As CLink = LinkOf(k, obj, "http://example.org/")
        WhenShown(Of FormBranch)(Sub(f)
                                     Find(Of CheckBox)(f, "chkDimension").Checked = True
                                     f.DialogResult = DialogResult.Cancel
                                 End Sub)
        Call New CLinkEditor().EditValue(New GridContext(lk), Nothing, lk)
        Assert.IsFalse(lk.branch.BrowserSetDefaultWH)
        WhenShown(Of FormBranch)(Sub(f)
                                     Find(Of CheckBox)(f, "chkDimension").Checked = True
                                     f.DialogResult = DialogResult.OK
                                 End Sub)
        Call New CLinkEditor().EditValue(New GridContext(lk), Nothing, lk)
        Assert.IsTrue(lk.branch.BrowserSetDefaultWH)
        Assert.AreEqual("http://example.org/", lk.branch.LinkTo)
    End Sub
End Class
