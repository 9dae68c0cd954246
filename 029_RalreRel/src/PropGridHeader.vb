''' <summary>
''' Header control for a PropertyGrid, with two picture buttons that switch its sort between
''' alphabetical and categorized. SetPropGrid links the grid and must come before any click, because
''' both click handlers read propGrid. Images 1 and 2 mark the alphabetical state, and images 0 and
''' 3 mark the categorized state.
''' </summary>
Public Class PropGridHeader

    Private propGrid As PropertyGrid

    Public Sub New()

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.PBCat.Image = Me.ImageListPG.Images(1)
        Me.PCAlpha.Image = Me.ImageListPG.Images(2)
    End Sub
    Public Sub SetPropGrid(ByRef grid As PropertyGrid)
        Me.propGrid = grid
        If (Me.propGrid.PropertySort = PropertySort.Alphabetical) Then
            Me.PBCat.Image = Me.ImageListPG.Images(1)
            Me.PCAlpha.Image = Me.ImageListPG.Images(2)
        Else
            Me.PBCat.Image = Me.ImageListPG.Images(0)
            Me.PCAlpha.Image = Me.ImageListPG.Images(3)
        End If
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)


        ' Fills the face, then draws light top and left edges and dark right and bottom edges for
        ' a raised look.
        e.Graphics.FillRectangle(SystemBrushes.Control, 0, 0, Me.Width - 1, Me.Height - 1)
        e.Graphics.DrawLine(SystemPens.ControlLightLight, 0, 0, Me.Width - 1, 0)
        e.Graphics.DrawLine(SystemPens.ControlLightLight, 0, 0, 0, Me.Height - 1)
        e.Graphics.DrawLine(SystemPens.ControlDark, Me.Width - 1, 0, Me.Width - 1, Me.Height - 1)
        e.Graphics.DrawLine(SystemPens.ControlDark, 0, Me.Height - 1, Me.Width - 1, Me.Height - 1)

    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)

        ' Repaints so the border follows the new width. Setting Height raises a second resize,
        ' which settles once it is 26.
        Me.Invalidate()
        Me.Height = 26

    End Sub

    Private Sub PBCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCat.Click

        ' Acts only while the grid is alphabetical, so clicking the active button does nothing.
        If (Me.propGrid.PropertySort = PropertySort.Alphabetical) Then
            Me.propGrid.PropertySort = PropertySort.CategorizedAlphabetical
            Me.PBCat.Image = Me.ImageListPG.Images(0)
            Me.PCAlpha.Image = Me.ImageListPG.Images(3)
        End If
    End Sub

    Private Sub PCAlpha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCAlpha.Click

        ' Any sort other than Alphabetical, including NoSort, switches to Alphabetical.
        If (Me.propGrid.PropertySort <> PropertySort.Alphabetical) Then
            Me.propGrid.PropertySort = PropertySort.Alphabetical
            Me.PBCat.Image = Me.ImageListPG.Images(1)
            Me.PCAlpha.Image = Me.ImageListPG.Images(2)
        End If
    End Sub
End Class
