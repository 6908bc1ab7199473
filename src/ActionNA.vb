Imports DevComponents.DotNetBar

''' <summary>
''' Not Avilable User Control is replacement UserControl for Standard and Trial Actions' Options panel.
''' </summary>
Public Class ActionNA
    ''' <summary>
    ''' Set once by DoNew; DoBuy reads it to choose between the purchase request and the upgrade
    ''' request.
    ''' </summary>
    Private _Trial As Boolean = False
    Private _Action As IAction

    ''' <summary>
    ''' Builds only the controls and leaves _Action as Nothing, so DoBuy depends on one of the other
    ''' constructors having run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

    End Sub

    Public Sub New(ByVal aAction As IAction, ByVal aTip As String, ByVal aTrial As Boolean)
        DoNew(aAction, aTip, aTrial, Nothing)
    End Sub

    Public Sub New(ByVal aAction As IAction, ByVal aTip As String, ByVal aTrial As Boolean, aHelpImage As Image)
        DoNew(aAction, aTip, aTrial, aHelpImage)
    End Sub

    ''' <summary>
    ''' Body shared by both constructors. InitializeComponent must run first, because every later
    ''' line sets properties on controls that it creates.
    ''' </summary>
    Private Sub DoNew(ByVal aAction As IAction, ByVal aTip As String, ByVal aTrial As Boolean, aHelpImage As Image)

        InitializeComponent()

        _Trial = aTrial
        _Action = aAction

        If aTrial Then
            GroupPanel1.Text = "Please Buy Full Version"
            l1.Text = "<p><b>" & aAction.Name & "</b> action is not avilable in Trial version and <b>is not applied to preview image</b>.</p><p>Please consider <a href=""buy"">buying a Full version</a>.</p><p>In Full version this box is replaced with action's options.</p>"
            bBuy.Image = My.Resources.buy16
            bBuy.Text = "Buy Now..."
        Else
            GroupPanel1.Text = "Please Upgrade to Professional Edition"
            l1.Text = "<p><b>" & aAction.Name & "</b> action is not avilable in Standard Edition and <b>is not applied to preview image</b>.</p><p>Please <a href=""buy"">upgrade to Professional Edition</a>.</p><p>In Professional Edition this box is replaced with action's options.</p>"
            bBuy.Image = My.Resources.upgrade16
            bBuy.Text = "Upgrade..."
        End If

        pImage.Image = aAction.DisplayIcon

        ' The "See it here" link is added only when a help image exists, because that image is
        ' what the tooltip shows.
        If Not aHelpImage Is Nothing Then
            l2.Text = "<p>With <b>" & aAction.Name & "</b> you can " & aTip & ". <a>See it here...</a></p>"
        Else
            l2.Text = "<p>With <b>" & aAction.Name & "</b> you can " & aTip & ".</p>"
        End If
        ' An empty tip hides the second label. The next test also skips the tooltip, so a help
        ' image without a tip shows nothing.
        l2.Visible = (aTip <> "")
        If Not aHelpImage Is Nothing AndAlso aTip <> "" Then
            STip.SetSuperTooltip(l2, New SuperTooltipInfo(aAction.Name & " Options", "", "", aHelpImage, Nothing, CType(17, eTooltipColor)))
        End If
    End Sub

    ''' <summary>
    ''' Both requests carry the action's runtime class name. Only the non-trial request adds the
    ''' upgrade flag.
    ''' </summary>
    Private Sub DoBuy()
        If _Trial Then
            System.Diagnostics.Process.Start("http://www.shop.example/order.aspx?t=u&ref=action&action=" & _Action.GetType.Name & "")
        Else
            System.Diagnostics.Process.Start("http://www.shop.example/order.aspx?t=u&ref=action&action=" & _Action.GetType.Name & "&upgrade=1")
        End If
    End Sub

    ''' <summary>
    ''' Any markup link clicked in l1 leads to DoBuy, because the link's href is not checked.
    ''' </summary>
    Private Sub l1_MarkupLinkClick(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.MarkupLinkClickEventArgs) Handles l1.MarkupLinkClick
        DoBuy()
    End Sub

    Private Sub bBuy_Click(sender As System.Object, e As System.EventArgs) Handles bBuy.Click
        DoBuy()
    End Sub
End Class
