Namespace Layers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LayerOptionsPage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LayerOptionsPage))
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.lName = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.lAct = New DevComponents.Editors.IntegerInput
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.cbBlend = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.cbHeight = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem3 = New DevComponents.Editors.ComboItem
        Me.ComboItem4 = New DevComponents.Editors.ComboItem
        Me.cbWidth = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem1 = New DevComponents.Editors.ComboItem
        Me.ComboItem2 = New DevComponents.Editors.ComboItem
        Me.lHeight = New DevComponents.Editors.IntegerInput
        Me.lWidth = New DevComponents.Editors.IntegerInput
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX
        Me.GroupPanel2 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.cbY = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem7 = New DevComponents.Editors.ComboItem
        Me.ComboItem8 = New DevComponents.Editors.ComboItem
        Me.cbX = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem5 = New DevComponents.Editors.ComboItem
        Me.ComboItem6 = New DevComponents.Editors.ComboItem
        Me.lY = New DevComponents.Editors.IntegerInput
        Me.lX = New DevComponents.Editors.IntegerInput
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer
        Me.al7 = New DevComponents.DotNetBar.ButtonItem
        Me.al8 = New DevComponents.DotNetBar.ButtonItem
        Me.al9 = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer
        Me.al4 = New DevComponents.DotNetBar.ButtonItem
        Me.al5 = New DevComponents.DotNetBar.ButtonItem
        Me.al6 = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer
        Me.al1 = New DevComponents.DotNetBar.ButtonItem
        Me.al2 = New DevComponents.DotNetBar.ButtonItem
        Me.al3 = New DevComponents.DotNetBar.ButtonItem
        Me.STip = New DevComponents.DotNetBar.SuperTooltip
        Me.cbImage = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.GroupPanel3 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.GroupPanel4 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.cbFill = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX
        Me.lOpacity2 = New DevComponents.DotNetBar.Controls.Slider
        Me.lOpacity1 = New DevComponents.DotNetBar.Controls.Slider
        CType(Me.lAct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPanel1.SuspendLayout()
        CType(Me.lHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPanel2.SuspendLayout()
        CType(Me.lY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPanel3.SuspendLayout()
        Me.GroupPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelX1
        '
        Me.LabelX1.Location = New System.Drawing.Point(8, -1)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(75, 23)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "Name:"
        '
        'lName
        '
        '
        '
        '
        Me.lName.Border.Class = "TextBoxBorder"
        Me.lName.Location = New System.Drawing.Point(44, 2)
        Me.lName.Name = "lName"
        Me.lName.Size = New System.Drawing.Size(103, 20)
        Me.lName.TabIndex = 1
        '
        'LabelX2
        '
        Me.LabelX2.Location = New System.Drawing.Point(152, -1)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(75, 23)
        Me.LabelX2.TabIndex = 2
        Me.LabelX2.Text = "Actions:"
        '
        'lAct
        '
        Me.lAct.AllowEmptyState = False
        '
        '
        '
        Me.lAct.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.lAct.Location = New System.Drawing.Point(196, 2)
        Me.lAct.MaxValue = 100
        Me.lAct.MinValue = 0
        Me.lAct.Name = "lAct"
        Me.lAct.ShowUpDown = True
        Me.lAct.Size = New System.Drawing.Size(39, 20)
        Me.STip.SetSuperTooltip(Me.lAct, New DevComponents.DotNetBar.SuperTooltipInfo("Number of Actions", "", resources.GetString("lAct.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Default))
        Me.lAct.TabIndex = 3
        '
        'LabelX3
        '
        Me.LabelX3.Location = New System.Drawing.Point(231, -2)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(75, 23)
        Me.LabelX3.TabIndex = 4
        Me.LabelX3.Text = "Blend Mode:"
        '
        'cbBlend
        '
        Me.cbBlend.DisplayMember = "Text"
        Me.cbBlend.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbBlend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBlend.FormattingEnabled = True
        Me.cbBlend.ItemHeight = 14
        Me.cbBlend.Location = New System.Drawing.Point(296, 0)
        Me.cbBlend.Name = "cbBlend"
        Me.cbBlend.Size = New System.Drawing.Size(84, 20)
        Me.cbBlend.TabIndex = 5
        '
        'GroupPanel1
        '
        Me.GroupPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.cbHeight)
        Me.GroupPanel1.Controls.Add(Me.cbWidth)
        Me.GroupPanel1.Controls.Add(Me.lHeight)
        Me.GroupPanel1.Controls.Add(Me.lWidth)
        Me.GroupPanel1.Controls.Add(Me.LabelX5)
        Me.GroupPanel1.Controls.Add(Me.LabelX4)
        Me.GroupPanel1.DrawTitleBox = False
        Me.GroupPanel1.Location = New System.Drawing.Point(4, 133)
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Size = New System.Drawing.Size(156, 76)
        '
        '
        '
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel1.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderBottomWidth = 1
        Me.GroupPanel1.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel1.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderLeftWidth = 1
        Me.GroupPanel1.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderRightWidth = 1
        Me.GroupPanel1.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderTopWidth = 1
        Me.GroupPanel1.Style.CornerDiameter = 4
        Me.GroupPanel1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel1.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel1.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel1.TabIndex = 6
        Me.GroupPanel1.Text = "Size"
        '
        'cbHeight
        '
        Me.cbHeight.DisplayMember = "Text"
        Me.cbHeight.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbHeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHeight.FormattingEnabled = True
        Me.cbHeight.ItemHeight = 14
        Me.cbHeight.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem4})
        Me.cbHeight.Location = New System.Drawing.Point(110, 29)
        Me.cbHeight.Name = "cbHeight"
        Me.cbHeight.Size = New System.Drawing.Size(37, 20)
        Me.STip.SetSuperTooltip(Me.cbHeight, New DevComponents.DotNetBar.SuperTooltipInfo("Choose Units", "", resources.GetString("cbHeight.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Default))
        Me.cbHeight.TabIndex = 5
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "px"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "%"
        '
        'cbWidth
        '
        Me.cbWidth.DisplayMember = "Text"
        Me.cbWidth.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWidth.FormattingEnabled = True
        Me.cbWidth.ItemHeight = 14
        Me.cbWidth.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cbWidth.Location = New System.Drawing.Point(110, 3)
        Me.cbWidth.Name = "cbWidth"
        Me.cbWidth.Size = New System.Drawing.Size(37, 20)
        Me.STip.SetSuperTooltip(Me.cbWidth, New DevComponents.DotNetBar.SuperTooltipInfo("Choose Units", "", resources.GetString("cbWidth.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Default))
        Me.cbWidth.TabIndex = 4
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "px"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "%"
        '
        'lHeight
        '
        Me.lHeight.AllowEmptyState = False
        '
        '
        '
        Me.lHeight.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.lHeight.Location = New System.Drawing.Point(47, 29)
        Me.lHeight.MaxValue = 10000
        Me.lHeight.MinValue = 1
        Me.lHeight.Name = "lHeight"
        Me.lHeight.ShowUpDown = True
        Me.lHeight.Size = New System.Drawing.Size(61, 20)
        Me.lHeight.TabIndex = 3
        Me.lHeight.Value = 100
        '
        'lWidth
        '
        Me.lWidth.AllowEmptyState = False
        '
        '
        '
        Me.lWidth.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.lWidth.Location = New System.Drawing.Point(47, 3)
        Me.lWidth.MaxValue = 10000
        Me.lWidth.MinValue = 1
        Me.lWidth.Name = "lWidth"
        Me.lWidth.ShowUpDown = True
        Me.lWidth.Size = New System.Drawing.Size(61, 20)
        Me.lWidth.TabIndex = 2
        Me.lWidth.Value = 100
        '
        'LabelX5
        '
        Me.LabelX5.Location = New System.Drawing.Point(8, 26)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(75, 23)
        Me.LabelX5.TabIndex = 1
        Me.LabelX5.Text = "Height:"
        '
        'LabelX4
        '
        Me.LabelX4.Location = New System.Drawing.Point(8, 0)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(75, 23)
        Me.LabelX4.TabIndex = 0
        Me.LabelX4.Text = "Width:"
        '
        'GroupPanel2
        '
        Me.GroupPanel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupPanel2.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel2.Controls.Add(Me.cbY)
        Me.GroupPanel2.Controls.Add(Me.cbX)
        Me.GroupPanel2.Controls.Add(Me.lY)
        Me.GroupPanel2.Controls.Add(Me.lX)
        Me.GroupPanel2.Controls.Add(Me.LabelX6)
        Me.GroupPanel2.Controls.Add(Me.LabelX7)
        Me.GroupPanel2.Controls.Add(Me.ItemPanel1)
        Me.GroupPanel2.DrawTitleBox = False
        Me.GroupPanel2.Location = New System.Drawing.Point(166, 133)
        Me.GroupPanel2.Name = "GroupPanel2"
        Me.GroupPanel2.Size = New System.Drawing.Size(226, 76)
        '
        '
        '
        Me.GroupPanel2.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel2.Style.BackColorGradientAngle = 90
        Me.GroupPanel2.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel2.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderBottomWidth = 1
        Me.GroupPanel2.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel2.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderLeftWidth = 1
        Me.GroupPanel2.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderRightWidth = 1
        Me.GroupPanel2.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderTopWidth = 1
        Me.GroupPanel2.Style.CornerDiameter = 4
        Me.GroupPanel2.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel2.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel2.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel2.TabIndex = 7
        Me.GroupPanel2.Text = "Position"
        '
        'cbY
        '
        Me.cbY.DisplayMember = "Text"
        Me.cbY.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbY.FormattingEnabled = True
        Me.cbY.ItemHeight = 14
        Me.cbY.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem8})
        Me.cbY.Location = New System.Drawing.Point(181, 29)
        Me.cbY.Name = "cbY"
        Me.cbY.Size = New System.Drawing.Size(37, 20)
        Me.STip.SetSuperTooltip(Me.cbY, New DevComponents.DotNetBar.SuperTooltipInfo("Choose Units", "", resources.GetString("cbY.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Default))
        Me.cbY.TabIndex = 12
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "px"
        '
        'ComboItem8
        '
        Me.ComboItem8.Text = "%"
        '
        'cbX
        '
        Me.cbX.DisplayMember = "Text"
        Me.cbX.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbX.FormattingEnabled = True
        Me.cbX.ItemHeight = 14
        Me.cbX.Items.AddRange(New Object() {Me.ComboItem5, Me.ComboItem6})
        Me.cbX.Location = New System.Drawing.Point(181, 3)
        Me.cbX.Name = "cbX"
        Me.cbX.Size = New System.Drawing.Size(37, 20)
        Me.STip.SetSuperTooltip(Me.cbX, New DevComponents.DotNetBar.SuperTooltipInfo("Choose Units", "", resources.GetString("cbX.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Default))
        Me.cbX.TabIndex = 11
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "px"
        '
        'ComboItem6
        '
        Me.ComboItem6.Text = "%"
        '
        'lY
        '
        Me.lY.AllowEmptyState = False
        '
        '
        '
        Me.lY.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.lY.Location = New System.Drawing.Point(118, 29)
        Me.lY.MaxValue = 10000
        Me.lY.MinValue = -10000
        Me.lY.Name = "lY"
        Me.lY.ShowUpDown = True
        Me.lY.Size = New System.Drawing.Size(61, 20)
        Me.STip.SetSuperTooltip(Me.lY, New DevComponents.DotNetBar.SuperTooltipInfo("Vertical Offset", "", "Specify vertical offset by which position should be adjusted. Negative value will" & _
                    " move the position to the top, while positive value will move the position to t" & _
                    "he bottom.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Default))
        Me.lY.TabIndex = 10
        '
        'lX
        '
        Me.lX.AllowEmptyState = False
        '
        '
        '
        Me.lX.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.lX.Location = New System.Drawing.Point(118, 3)
        Me.lX.MaxValue = 10000
        Me.lX.MinValue = -10000
        Me.lX.Name = "lX"
        Me.lX.ShowUpDown = True
        Me.lX.Size = New System.Drawing.Size(61, 20)
        Me.STip.SetSuperTooltip(Me.lX, New DevComponents.DotNetBar.SuperTooltipInfo("Horizontal Offset", "", "Specify horizontal offset by which position should be adjusted. Negative value wil" & _
                    "l move the position to the left, while positive value will move the position to" & _
                    " the right.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Default))
        Me.lX.TabIndex = 9
        '
        'LabelX6
        '
        Me.LabelX6.Location = New System.Drawing.Point(69, 26)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(75, 23)
        Me.LabelX6.TabIndex = 8
        Me.LabelX6.Text = "Offset Y:"
        '
        'LabelX7
        '
        Me.LabelX7.Location = New System.Drawing.Point(69, 0)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(75, 23)
        Me.LabelX7.TabIndex = 7
        Me.LabelX7.Text = "Offset X:"
        '
        'ItemPanel1
        '
        '
        '
        '
        Me.ItemPanel1.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.ItemPanel1.BackgroundStyle.BorderBottomWidth = 1
        Me.ItemPanel1.BackgroundStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.ItemPanel1.BackgroundStyle.BorderLeftWidth = 1
        Me.ItemPanel1.BackgroundStyle.BorderRightWidth = 1
        Me.ItemPanel1.BackgroundStyle.BorderTopWidth = 1
        Me.ItemPanel1.BackgroundStyle.PaddingBottom = 1
        Me.ItemPanel1.BackgroundStyle.PaddingLeft = 1
        Me.ItemPanel1.BackgroundStyle.PaddingRight = 1
        Me.ItemPanel1.BackgroundStyle.PaddingTop = 1
        Me.ItemPanel1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1})
        Me.ItemPanel1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.ItemPanel1.Location = New System.Drawing.Point(4, -2)
        Me.ItemPanel1.Name = "ItemPanel1"
        Me.ItemPanel1.Size = New System.Drawing.Size(60, 60)
        Me.ItemPanel1.TabIndex = 6
        Me.ItemPanel1.Text = "ItemPanel1"
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BeginGroup = True
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.MinimumSize = New System.Drawing.Size(0, 0)
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContainer3, Me.ItemContainer4})
        '
        'ItemContainer2
        '
        Me.ItemContainer2.MinimumSize = New System.Drawing.Size(0, 0)
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.al7, Me.al8, Me.al9})
        '
        'al7
        '
        Me.al7.Checked = True
        Me.al7.Image = CType(resources.GetObject("al7.Image"), System.Drawing.Image)
        Me.al7.ImagePaddingHorizontal = 6
        Me.al7.Name = "al7"
        Me.al7.OptionGroup = "al"
        Me.al7.Text = "ButtonItem1"
        Me.al7.Tooltip = "Top-Left"
        '
        'al8
        '
        Me.al8.Image = CType(resources.GetObject("al8.Image"), System.Drawing.Image)
        Me.al8.ImagePaddingHorizontal = 6
        Me.al8.Name = "al8"
        Me.al8.OptionGroup = "al"
        Me.al8.Text = "ButtonItem2"
        Me.al8.Tooltip = "Top-Center"
        '
        'al9
        '
        Me.al9.Image = CType(resources.GetObject("al9.Image"), System.Drawing.Image)
        Me.al9.ImagePaddingHorizontal = 6
        Me.al9.Name = "al9"
        Me.al9.OptionGroup = "al"
        Me.al9.Text = "ButtonItem3"
        Me.al9.Tooltip = "Top-Right"
        '
        'ItemContainer3
        '
        Me.ItemContainer3.MinimumSize = New System.Drawing.Size(0, 0)
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.al4, Me.al5, Me.al6})
        '
        'al4
        '
        Me.al4.Image = CType(resources.GetObject("al4.Image"), System.Drawing.Image)
        Me.al4.ImagePaddingHorizontal = 6
        Me.al4.Name = "al4"
        Me.al4.OptionGroup = "al"
        Me.al4.Text = "ButtonItem4"
        Me.al4.Tooltip = "Middle-Left"
        '
        'al5
        '
        Me.al5.Image = CType(resources.GetObject("al5.Image"), System.Drawing.Image)
        Me.al5.ImagePaddingHorizontal = 6
        Me.al5.Name = "al5"
        Me.al5.OptionGroup = "al"
        Me.al5.Text = "ButtonItem5"
        Me.al5.Tooltip = "Middle-Center"
        '
        'al6
        '
        Me.al6.Image = CType(resources.GetObject("al6.Image"), System.Drawing.Image)
        Me.al6.ImagePaddingHorizontal = 6
        Me.al6.Name = "al6"
        Me.al6.OptionGroup = "al"
        Me.al6.Text = "ButtonItem6"
        Me.al6.Tooltip = "Middle-Right"
        '
        'ItemContainer4
        '
        Me.ItemContainer4.MinimumSize = New System.Drawing.Size(0, 0)
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.al1, Me.al2, Me.al3})
        '
        'al1
        '
        Me.al1.Image = CType(resources.GetObject("al1.Image"), System.Drawing.Image)
        Me.al1.ImagePaddingHorizontal = 6
        Me.al1.Name = "al1"
        Me.al1.OptionGroup = "al"
        Me.al1.Text = "ButtonItem7"
        Me.al1.Tooltip = "Bottom-Left"
        '
        'al2
        '
        Me.al2.Image = CType(resources.GetObject("al2.Image"), System.Drawing.Image)
        Me.al2.ImagePaddingHorizontal = 6
        Me.al2.Name = "al2"
        Me.al2.OptionGroup = "al"
        Me.al2.Text = "ButtonItem8"
        Me.al2.Tooltip = "Bottom-Center"
        '
        'al3
        '
        Me.al3.Image = CType(resources.GetObject("al3.Image"), System.Drawing.Image)
        Me.al3.ImagePaddingHorizontal = 6
        Me.al3.Name = "al3"
        Me.al3.OptionGroup = "al"
        Me.al3.Text = "ButtonItem9"
        Me.al3.Tooltip = "Bottom-Right"
        '
        'STip
        '
        Me.STip.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'cbImage
        '
        Me.cbImage.FocusCuesEnabled = False
        Me.cbImage.Location = New System.Drawing.Point(241, 0)
        Me.cbImage.Name = "cbImage"
        Me.cbImage.Size = New System.Drawing.Size(139, 23)
        Me.STip.SetSuperTooltip(Me.cbImage, New DevComponents.DotNetBar.SuperTooltipInfo("Use Underlaying Image", "", "Put a checkmark here to use the portion of an image covered by this layer as lay" & _
                    "er's background. If you leave this option unchecked, entirely transparent layer " & _
                    "will be created.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Default))
        Me.cbImage.TabIndex = 4
        Me.cbImage.Text = "Use Underlaying Image"
        '
        'GroupPanel3
        '
        Me.GroupPanel3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupPanel3.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel3.Controls.Add(Me.cbImage)
        Me.GroupPanel3.Controls.Add(Me.lName)
        Me.GroupPanel3.Controls.Add(Me.LabelX1)
        Me.GroupPanel3.Controls.Add(Me.lAct)
        Me.GroupPanel3.Controls.Add(Me.LabelX2)
        Me.GroupPanel3.DrawTitleBox = False
        Me.GroupPanel3.Location = New System.Drawing.Point(4, 6)
        Me.GroupPanel3.Name = "GroupPanel3"
        Me.GroupPanel3.Size = New System.Drawing.Size(388, 47)
        '
        '
        '
        Me.GroupPanel3.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel3.Style.BackColorGradientAngle = 90
        Me.GroupPanel3.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel3.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderBottomWidth = 1
        Me.GroupPanel3.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel3.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderLeftWidth = 1
        Me.GroupPanel3.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderRightWidth = 1
        Me.GroupPanel3.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderTopWidth = 1
        Me.GroupPanel3.Style.CornerDiameter = 4
        Me.GroupPanel3.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel3.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel3.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel3.TabIndex = 8
        Me.GroupPanel3.Text = "Layer"
        '
        'GroupPanel4
        '
        Me.GroupPanel4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupPanel4.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel4.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel4.Controls.Add(Me.cbFill)
        Me.GroupPanel4.Controls.Add(Me.LabelX8)
        Me.GroupPanel4.Controls.Add(Me.lOpacity2)
        Me.GroupPanel4.Controls.Add(Me.cbBlend)
        Me.GroupPanel4.Controls.Add(Me.lOpacity1)
        Me.GroupPanel4.Controls.Add(Me.LabelX3)
        Me.GroupPanel4.DrawTitleBox = False
        Me.GroupPanel4.Location = New System.Drawing.Point(4, 56)
        Me.GroupPanel4.Name = "GroupPanel4"
        Me.GroupPanel4.Size = New System.Drawing.Size(388, 73)
        '
        '
        '
        Me.GroupPanel4.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel4.Style.BackColorGradientAngle = 90
        Me.GroupPanel4.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel4.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel4.Style.BorderBottomWidth = 1
        Me.GroupPanel4.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel4.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel4.Style.BorderLeftWidth = 1
        Me.GroupPanel4.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel4.Style.BorderRightWidth = 1
        Me.GroupPanel4.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel4.Style.BorderTopWidth = 1
        Me.GroupPanel4.Style.CornerDiameter = 4
        Me.GroupPanel4.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel4.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel4.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel4.TabIndex = 9
        Me.GroupPanel4.Text = "Blending"
        '
        'cbFill
        '
        Me.cbFill.DisplayMember = "Text"
        Me.cbFill.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbFill.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFill.FormattingEnabled = True
        Me.cbFill.ItemHeight = 14
        Me.cbFill.Location = New System.Drawing.Point(296, 29)
        Me.cbFill.Name = "cbFill"
        Me.cbFill.Size = New System.Drawing.Size(84, 20)
        Me.cbFill.TabIndex = 10
        '
        'LabelX8
        '
        Me.LabelX8.Location = New System.Drawing.Point(231, 28)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(75, 23)
        Me.LabelX8.TabIndex = 9
        Me.LabelX8.Text = "Opacity Fill:"
        '
        'lOpacity2
        '
        Me.lOpacity2.FocusCuesEnabled = False
        Me.lOpacity2.LabelWidth = 55
        Me.lOpacity2.Location = New System.Drawing.Point(6, 29)
        Me.lOpacity2.Maximum = 255
        Me.lOpacity2.Name = "lOpacity2"
        Me.lOpacity2.Size = New System.Drawing.Size(219, 23)
        Me.lOpacity2.TabIndex = 8
        Me.lOpacity2.Text = "Opacity 2:"
        Me.lOpacity2.Value = 255
        '
        'lOpacity1
        '
        Me.lOpacity1.FocusCuesEnabled = False
        Me.lOpacity1.LabelWidth = 55
        Me.lOpacity1.Location = New System.Drawing.Point(6, 0)
        Me.lOpacity1.Maximum = 255
        Me.lOpacity1.Name = "lOpacity1"
        Me.lOpacity1.Size = New System.Drawing.Size(219, 23)
        Me.lOpacity1.TabIndex = 7
        Me.lOpacity1.Text = "Opacity 1:"
        Me.lOpacity1.Value = 255
        '
        'LayerOptionsPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.GroupPanel4)
        Me.Controls.Add(Me.GroupPanel3)
        Me.Controls.Add(Me.GroupPanel2)
        Me.Controls.Add(Me.GroupPanel1)
        Me.Name = "LayerOptionsPage"
        Me.Size = New System.Drawing.Size(398, 214)
        CType(Me.lAct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPanel1.ResumeLayout(False)
        CType(Me.lHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPanel2.ResumeLayout(False)
        CType(Me.lY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPanel3.ResumeLayout(False)
        Me.GroupPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lAct As DevComponents.Editors.IntegerInput
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbBlend As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents GroupPanel1 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents cbHeight As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cbWidth As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lHeight As DevComponents.Editors.IntegerInput
    Friend WithEvents lWidth As DevComponents.Editors.IntegerInput
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents GroupPanel2 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents ItemPanel1 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents al7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents al8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents al9 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents al4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents al5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents al6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents al1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents al2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents al3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbY As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cbX As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lY As DevComponents.Editors.IntegerInput
    Friend WithEvents lX As DevComponents.Editors.IntegerInput
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents STip As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents GroupPanel3 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents GroupPanel4 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents lOpacity1 As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents cbImage As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cbFill As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lOpacity2 As DevComponents.DotNetBar.Controls.Slider

End Class
End Namespace
