''' <summary>Rules of LMUtilRes9 that the plug-ins' saves and drawings rest on.</summary>
<TestFixture>
Public Class UtilResTests
    ' OBJjQNavbar / OBJjQListview save a font as fontcolorStr and load it back into a new CLogFont.
    <Test>
    Public Sub FontColorStringRoundTrips()
        Dim f As New LMUtilRes9.CLogFont("Times New Roman", -16, 700)
        f.lfItalic = 1
        f.col = Color.FromArgb(255, 18, 52, 86)
        Dim back As New LMUtilRes9.CLogFont("", 0, 0)
        back.fontcolorStr = f.fontcolorStr
        Assert.AreEqual("Times~New~Roman", back.lfFaceName)
        Assert.AreEqual({-16, 700, 1, 0}, {back.lfHeight, back.lfWeight, CInt(back.lfItalic), CInt(back.lfUnderline)})
        Assert.AreEqual(Color.FromArgb(255, 18, 52, 86), back.col)
        Assert.AreEqual(16.0F, back.CreateFont().Size)
    End Sub

    <Test>
    Public Sub BestFitRectKeepsProportionsCentred()
        Dim bmp As New LMUtilRes9.CBmp(400, 200, Imaging.PixelFormat.Format32bppArgb)
        Dim r As Rectangle
        bmp.GetBmpBestFitRect(300, 300, r)
        Assert.AreEqual(New Rectangle(0, 75, 300, 150), r)
    End Sub
End Class
