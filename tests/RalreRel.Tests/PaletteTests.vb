Imports System.ComponentModel

''' <summary>The page palette as the palette panel's grid shows it: one row per colour (CPalette).</summary>
<TestFixture>
Public Class PaletteTests
    ' A colour row edited in the grid: the colour and its transparency reach the kernel's palette,
    ' one undo step each, and the panel hears ColorChanged.
    <Test>
    Public Sub ColourRowEditReachesThePalette()
        Dim k As New CLMKernel()
        Dim pal As New CPalette(k, New PropertyGrid())
        Dim changed As Integer = 0
        AddHandler pal.ColorChanged, Sub() changed += 1
        Dim col As CPaletteColor = TypeDescriptor.GetProperties(pal)("#4").GetValue(pal)
        col.ColorStr = "10, 20, 30"
        TypeDescriptor.GetProperties(col)("Transparence").SetValue(col, "150")
        Dim r, g, b, t As Integer
        Dim name As String
        k.GetMaskColorAt(4, r, g, b, t, name)
        Assert.AreEqual({10, 20, 30, 100}, {r, g, b, t})
        Assert.AreEqual("Color5", name)
        Assert.AreEqual("10, 20, 30", col.ToString())
        Assert.AreEqual(1, changed)
        Assert.AreEqual(1, k.IsUndoEnable)
    End Sub

    ' The ten colours every palette has keep their names; the user's own colours (index 10 on) can
    ' be renamed.
    <Test>
    Public Sub OnlyTheUsersOwnColoursCanBeRenamed()
        Dim k As New CLMKernel()
        k.AddMaskColor(1, 2, 3, 0, "Custom color 1")
        Dim pal As New CPalette(k, New PropertyGrid())
        Assert.AreEqual(11, pal.Count)
        Assert.IsTrue(TypeDescriptor.GetProperties(pal(4))("ColorName").IsReadOnly)
        Assert.IsFalse(TypeDescriptor.GetProperties(pal(10))("ColorName").IsReadOnly)
    End Sub

    ' Palette list of the colour combo's dialog (FormLibComboParams): row 0 is the custom ARGB
    ' colour, so a palette colour's row gives that colour's red, green, blue and transparency.
    <Test>
    Public Sub PaletteListRowGivesItsOwnColour()
        Dim k As New CLMKernel()
        k.SetMaskColorAt(2, &H33, &H66, &HCC, 40, "GlobalRollover")
        Dim list As New UCChooseColorInPalette()
        list.Init(k, "GlobalRollover")
        Assert.AreEqual(3, Find(Of ListBox)(list, "ListBoxPalette").SelectedIndex)
        Assert.AreEqual({&H33, &H66, &HCC, 40}, {list._R(), list._G(), list._B(), list._T()})
    End Sub
End Class
