Imports System.ComponentModel

''' <summary>
''' The element's rows in the program's property grid (ClassBasePropertiesObject, the base of every
''' plug-in's property class). Needs the ClassBasePropertiesObject resources (categories).
''' </summary>
<TestFixture>
Public Class ElementGridTests
    Private Function GridOf(ByVal k As CLMKernel, ByVal obj As CLMObject) As ClassBasePropertiesObject
        Dim props As New ClassBasePropertiesObject()
        props.SetObjectBase(obj)
        props.Init(k, New PropertyGrid())
        Return props
    End Function

    Private Function Rows(ByVal props As ClassBasePropertiesObject) As PropertyDescriptorCollection
        Return TypeDescriptor.GetProperties(props, New Attribute() {BrowsableAttribute.Yes})
    End Function

    ' A desktop site shows position and appear effects and no mobile full width; a mobile site the
    ' other way round.
    <Test>
    Public Sub RowsFollowTheKindOfSite()
        Dim obj As CLMObject
        Dim desk As PropertyDescriptorCollection = Rows(GridOf(KernelWithObject(obj), obj))
        Assert.IsNotNull(desk("X"))
        Assert.IsNotNull(desk("Effect"))
        Assert.IsNull(desk("IsFullWidth"))
        Dim mob As PropertyDescriptorCollection = Rows(GridOf(KernelWithObject(obj, True), obj))
        Assert.IsNull(mob("X"))
        Assert.IsNull(mob("Effect"))
        Assert.IsNotNull(mob("IsFullWidth"))
    End Sub

    ' Renaming in the grid renames the object, as one undo step.
    <Test>
    Public Sub NameRowRenamesTheObject()
        Dim obj As CLMObject
        Dim k As CLMKernel = KernelWithObject(obj)
        Dim props As ClassBasePropertiesObject = GridOf(k, obj)
        Rows(props)("Name").SetValue(props, "Title")
        Assert.AreEqual("Title", obj.objectname)
        Assert.AreEqual(1, k.IsUndoEnable)
    End Sub

    ' Element panel's Actions tab, left open while the object is renamed in the grid: an action
    ' added then goes into the event function of the new name.
    <Test>
    Public Sub ActionAddedAfterARenameGoesUnderTheNewName()
        Dim obj As CLMObject
        Dim k As CLMKernel = KernelWithObject(obj)
        Dim actions As New LMTabActionOnly()
        actions.SetKernel(k)
        actions.Init(obj, "", False, True, {"OnClick"}, {"Click"})
        Dim props As ClassBasePropertiesObject = GridOf(k, obj)
        Rows(props)("Name").SetValue(props, "Title")
        Find(Of ListBox)(actions, "lbEventAction").Items.Add("OnClick : Title.Hide();")
        actions.ActionsChange()
        StringAssert.Contains("function Title_OnClick()", k.LMScript)
        Assert.AreEqual(1, k.LMScript.Split({"function "}, StringSplitOptions.None).Length - 1)
    End Sub
End Class
