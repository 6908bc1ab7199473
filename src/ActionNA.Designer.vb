<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActionNA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActionNA))
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.bBuy = New DevComponents.DotNetBar.ButtonX()
        Me.pImage = New System.Windows.Forms.PictureBox()
        Me.l2 = New DevComponents.DotNetBar.LabelX()
        Me.l1 = New DevComponents.DotNetBar.LabelX()
        Me.STip = New DevComponents.DotNetBar.SuperTooltip()
        Me.GroupPanel1.SuspendLayout()
        CType(Me.pImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupPanel1
        '
        Me.GroupPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.bBuy)
        Me.GroupPanel1.Controls.Add(Me.pImage)
        Me.GroupPanel1.Controls.Add(Me.l2)
        Me.GroupPanel1.Controls.Add(Me.l1)
        Me.GroupPanel1.DrawTitleBox = False
        Me.GroupPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupPanel1.Location = New System.Drawing.Point(46, 16)
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Size = New System.Drawing.Size(388, 149)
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
        Me.GroupPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel1.Style.TextColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupPanel1.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel1.TabIndex = 0
        Me.GroupPanel1.Text = "Please Buy Full Version"
        '
        'bBuy
        '
        Me.bBuy.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.bBuy.ColorTable = CType(6, DevComponents.DotNetBar.eButtonColor)
        Me.bBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bBuy.Location = New System.Drawing.Point(285, 96)
        Me.bBuy.Name = "bBuy"
        Me.bBuy.Size = New System.Drawing.Size(94, 23)
        Me.bBuy.TabIndex = 1
        Me.bBuy.Text = "Buy Now..."
        '
        'pImage
        '
        Me.pImage.Location = New System.Drawing.Point(6, 3)
        Me.pImage.Name = "pImage"
        Me.pImage.Size = New System.Drawing.Size(56, 56)
        Me.pImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pImage.TabIndex = 2
        Me.pImage.TabStop = False
        '
        'l2
        '
        Me.l2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.l2.Location = New System.Drawing.Point(6, 92)
        Me.l2.Name = "l2"
        Me.l2.Size = New System.Drawing.Size(272, 29)
        Me.l2.TabIndex = 1
        Me.l2.Text = "<p>With <b>Text Watermark</b> you can add textual watermarks to an image.</p>"
        Me.l2.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'l1
        '
        Me.l1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.l1.Location = New System.Drawing.Point(68, 3)
        Me.l1.Name = "l1"
        Me.l1.Size = New System.Drawing.Size(310, 83)
        Me.l1.TabIndex = 0
        Me.l1.Text = resources.GetString("l1.Text")
        Me.l1.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'STip
        '
        Me.STip.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.STip.PositionBelowControl = False
        Me.STip.ShowTooltipImmediately = True
        '
        'ActionNA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.GroupPanel1)
        Me.Name = "ActionNA"
        Me.Size = New System.Drawing.Size(481, 187)
        Me.GroupPanel1.ResumeLayout(False)
        CType(Me.pImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupPanel1 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents l2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents l1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents pImage As System.Windows.Forms.PictureBox
    Friend WithEvents bBuy As DevComponents.DotNetBar.ButtonX
    Friend WithEvents STip As DevComponents.DotNetBar.SuperTooltip
End Class
