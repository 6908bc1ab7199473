' Edits a layer's options through a page of controls. Prepare copies each value from the options
' object into the controls and keeps a reference to it. After that, each control's change handler
' writes its single value straight back to the same object, so edits take effect without a
' separate save step. Two flags stop the handlers from writing while Prepare fills the controls,
' and also before Prepare has run at all. Blend mode and fill type are stored as the combo box
' index, so the item order set up in the constructor is the value mapping.
Namespace Layers
Public Class LayerOptionsPage
    ''' <summary>
    ''' Options object handed to Prepare; the handlers write into it, so it must be set before the
    ''' user edits anything.
    ''' </summary>
    Dim opt As LayerOptions
    ''' <summary>
    ''' True only while Prepare is filling the controls, so the change events that filling raises
    ''' are not written back to opt.
    ''' </summary>
    Dim _silent As Boolean = False
    ''' <summary>
    ''' Starts True and is cleared only at the end of the first Prepare, so the guarded handlers do
    ''' nothing before an options object exists.
    ''' </summary>
    Dim _loading As Boolean = True

    Public Sub New() 
        InitializeComponent()
        ' The position of each entry is the stored blend mode value: Prepare selects the item at
        ' index BlendMode and the handler saves SelectedIndex back, so inserting or reordering
        ' entries changes what saved values mean.
        cbBlend.Items.Add("Overwrite")
        cbBlend.Items.Add("Normal")
        cbBlend.Items.Add("Darken")
        cbBlend.Items.Add("Multiply")
        cbBlend.Items.Add("Color Burn")
        cbBlend.Items.Add("Lighten")
        cbBlend.Items.Add("Screen")
        cbBlend.Items.Add("Overlay")
        cbBlend.Items.Add("Color Dodge")
        cbBlend.Items.Add("Soft Light")
        cbBlend.Items.Add("Hard Light")
        cbBlend.Items.Add("Pin Light")
        cbBlend.Items.Add("Difference")
        cbBlend.Items.Add("Exclusion")
        cbBlend.Items.Add("Hue")
        cbBlend.Items.Add("Saturation")
        cbBlend.Items.Add("Color")
        cbBlend.Items.Add("Luminosity")
        cbBlend.Items.Add("AND")
        cbBlend.Items.Add("OR")
        cbBlend.Items.Add("XOR")
        cbBlend.Items.Add("Erase")
        cbBlend.Items.Add("Not Erase")
        cbBlend.Items.Add("Merge Paint")

        ' Same index mapping for the fill type; entries 0 and 1 are the two solid fills, which the
        ' cbFill handler treats as using Opacity 1 only.
        cbFill.Items.Add("Solid Rectangle")
        cbFill.Items.Add("Solid Circle")
        cbFill.Items.Add("Vertical")
        cbFill.Items.Add("Horizontal")
        cbFill.Items.Add("Diagonal 1")
        cbFill.Items.Add("Diagonal 2")
        cbFill.Items.Add("Diagonal 3")
        cbFill.Items.Add("Diagonal 4")
        cbFill.Items.Add("Radial 1")
        cbFill.Items.Add("Radial 2")
        cbFill.Items.Add("Radial 3")
        cbFill.Items.Add("Rectangular")
        cbFill.Items.Add("Rhomb")
        cbFill.Items.Add("Cross")
        cbFill.Items.Add("Creative 1")
    End Sub


    ''' <summary>
    ''' Loads the controls from aOptions and keeps it as the object that later edits go to. Nothing
    ''' stops a second call, and _silent guards the writes then too.
    ''' </summary>
    Friend Sub Prepare(ByRef aOptions As IActionOptions)
        opt = aOptions

        _silent = True

        lName.Text = opt.Name
        lAct.Value = opt.ActionsCount

        cbImage.Checked = opt.UseImageAsSource

        lOpacity1.Value = opt.Opacity1
        lOpacity2.Value = opt.Opacity2

        cbBlend.SelectedIndex = opt.BlendMode
        cbFill.SelectedIndex = opt.OpacityFillType

        ' The nine alignment buttons act as one group: clear them all, then check the one matching
        ' Position. A Position outside the nine cases leaves none checked.
        al1.Checked = False
        al2.Checked = False
        al3.Checked = False
        al4.Checked = False
        al5.Checked = False
        al6.Checked = False
        al7.Checked = False
        al8.Checked = False
        al9.Checked = False

        Select Case opt.Position
            ' The buttons follow a numeric keypad layout: al1 to al3 are the bottom row, al4 to
            ' al6 the middle and al7 to al9 the top, each left to right.
            Case LayerAlignment.BottomLeft
                al1.Checked = True
            Case LayerAlignment.BottomMiddle
                al2.Checked = True
            Case LayerAlignment.BottomRight
                al3.Checked = True
            Case LayerAlignment.MiddleLeft
                al4.Checked = True
            Case LayerAlignment.MiddleMiddle
                al5.Checked = True
            Case LayerAlignment.MiddleRight
                al6.Checked = True
            Case LayerAlignment.TopLeft
                al7.Checked = True
            Case LayerAlignment.TopMiddle
                al8.Checked = True
            Case LayerAlignment.TopRight
                al9.Checked = True
        End Select
        ' Index 0 of each of these combo boxes means absolute and index 1 means not absolute,
        ' matching the handlers below.
        If opt.OffsetXAbsolute Then cbX.SelectedIndex = 0 Else cbX.SelectedIndex = 1
        If opt.OffsetYAbsolute Then cbY.SelectedIndex = 0 Else cbY.SelectedIndex = 1

        If opt.WidthAbsolute Then cbWidth.SelectedIndex = 0 Else cbWidth.SelectedIndex = 1
        If opt.HeightAbsolute Then cbHeight.SelectedIndex = 0 Else cbHeight.SelectedIndex = 1

        lX.Value = opt.OffsetX
        lY.Value = opt.OffsetY

        lWidth.Value = opt.Width
        lHeight.Value = opt.Height
        ' Clearing the flags last means the events raised by the assignments above never reach
        ' opt.
        _silent = False
        _loading = False
    End Sub

    Private Sub lOpacity1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lOpacity1.ValueChanged
        If _loading Then Return
        If _silent Then Return

        ' CByte fails for values outside 0 to 255, so the control's range must stay within a byte.
        opt.Opacity1 = CByte(lOpacity1.Value)
    End Sub

    Private Sub lOpacity2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lOpacity2.ValueChanged
        If _loading Then Return
        If _silent Then Return

        opt.Opacity2 = CByte(lOpacity2.Value)
    End Sub

    ''' <summary>
    ''' Makes the nine buttons behave like radio buttons and stores the matching Position. It has no
    ''' flag checks, so it writes to opt on every click.
    ''' </summary>
    Private Sub PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles al7.Click, al8.Click, al9.Click, al1.Click, al2.Click, al3.Click, al4.Click, al5.Click, al6.Click
        al1.Checked = False
        al2.Checked = False
        al3.Checked = False
        al4.Checked = False
        al5.Checked = False
        al6.Checked = False
        al7.Checked = False
        al8.Checked = False
        al9.Checked = False

        ' Only the clicked button is checked now, so exactly one of the If blocks below assigns
        ' Position.
        DirectCast(sender, DevComponents.DotNetBar.ButtonItem).Checked = True

        If al1.Checked Then
            opt.Position = LayerAlignment.BottomLeft
        End If

        If al2.Checked Then
            opt.Position = LayerAlignment.BottomMiddle
        End If

        If al3.Checked Then
            opt.Position = LayerAlignment.BottomRight
        End If

        If al4.Checked Then
            opt.Position = LayerAlignment.MiddleLeft
        End If

        If al5.Checked Then
            opt.Position = LayerAlignment.MiddleMiddle
        End If

        If al6.Checked Then
            opt.Position = LayerAlignment.MiddleRight
        End If

        If al7.Checked Then
            opt.Position = LayerAlignment.TopLeft
        End If

        If al8.Checked Then
            opt.Position = LayerAlignment.TopMiddle
        End If

        If al9.Checked Then
            opt.Position = LayerAlignment.TopRight
        End If

    End Sub

    Private Sub lWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lWidth.ValueChanged
        If _loading Then Return
        If _silent Then Return

        opt.Width = lWidth.Value
    End Sub

    Private Sub lHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lHeight.ValueChanged
        If _loading Then Return
        If _silent Then Return

        opt.Height = lHeight.Value
    End Sub

    Private Sub lX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lX.ValueChanged
        If _loading Then Return
        If _silent Then Return

        opt.OffsetX = lX.Value
    End Sub

    Private Sub lY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lY.ValueChanged
        If _loading Then Return
        If _silent Then Return

        opt.OffsetY = lY.Value
    End Sub

    Private Sub cbBlend_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBlend.SelectedIndexChanged
        If _loading Then Return
        If _silent Then Return

        ' Example: choosing Multiply, the fourth entry, stores 3.
        opt.BlendMode = cbBlend.SelectedIndex
    End Sub


    Private Sub cbFill_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFill.SelectedIndexChanged
        ' This runs before the guards so that the selection made in Prepare also sets the enabled
        ' state. Opacity 2 is enabled only for fills past SolidCircle, so the two solid fills use
        ' Opacity 1 alone.
        lOpacity2.Enabled = (cbFill.SelectedIndex > LayerOpacityFillType.SolidCircle)
        If _loading Then Return
        If _silent Then Return

        opt.OpacityFillType = cbFill.SelectedIndex
    End Sub

    Private Sub cbWidth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbWidth.SelectedIndexChanged
        If _loading Then Return
        If _silent Then Return

        ' Index 0 stores True (absolute); any other index stores False.
        opt.WidthAbsolute = (cbWidth.SelectedIndex = 0)
    End Sub

    Private Sub cbHeight_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHeight.SelectedIndexChanged
        If _loading Then Return
        If _silent Then Return

        opt.HeightAbsolute = (cbHeight.SelectedIndex = 0)
    End Sub
    Private Sub cbX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbX.SelectedIndexChanged
        If _loading Then Return
        If _silent Then Return
        opt.OffsetXAbsolute = (cbX.SelectedIndex = 0)
    End Sub

    Private Sub cbY_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbY.SelectedIndexChanged
        If _loading Then Return
        If _silent Then Return
        opt.OffsetYAbsolute = (cbY.SelectedIndex = 0)
    End Sub

    Private Sub lAct_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lAct.ValueChanged
        If _loading Then Return
        If _silent Then Return
        opt.ActionsCount = lAct.Value
    End Sub

    Private Sub cbImage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbImage.CheckedChanged
        If _loading Then Return
        If _silent Then Return
        opt.UseImageAsSource = cbImage.Checked
    End Sub

    ''' <summary>
    ''' The name is saved when focus leaves the text box rather than on each keystroke.
    ''' </summary>
    Private Sub lName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lName.Leave
        If _loading Then Return
        If _silent Then Return
        opt.Name = lName.Text
    End Sub
End Class
End Namespace
