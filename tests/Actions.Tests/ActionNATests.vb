Imports Actions.Layers

Public Class ActionNATests

    ''' <summary>
    ''' Shows the panel on a form. A control whose form was never shown reads Visible as False, so
    ''' the l2 asserts depend on this.
    ''' </summary>
    Private Function Shown(ByVal aPanel As ActionNA) As ActionNA
        Dim form As New Form
        form.Controls.Add(aPanel)
        form.Show()
        Return aPanel
    End Function

    <Fact>
    Public Sub TrialAndStandardPanelsAskToBuyOrUpgrade()
        Dim action As New Layer
        ' The third argument True gives the Trial texts. The action's Name, Layer, is set in bold
        ' in both labels, and the second argument ends the l2 sentence.
        Using trial As ActionNA = Shown(New ActionNA(action, "add a layer", True))
            Assert.Equal("Please Buy Full Version", trial.GroupPanel1.Text)
            Assert.Equal("Buy Now...", trial.bBuy.Text)
            Assert.NotNull(trial.bBuy.Image)
            Assert.StartsWith("<p><b>Layer</b> action is not avilable in Trial version", trial.l1.Text)
            Assert.NotNull(trial.pImage.Image)
            Assert.True(trial.l2.Visible)
            Assert.Equal("<p>With <b>Layer</b> you can add a layer.</p>", trial.l2.Text)
            ' Closes the shown window. Disposing the form disposes the panel with it, before the
            ' Using block ends.
            trial.FindForm().Dispose()
        End Using
        ' With False as the third argument, the panel reads as the Standard edition and hides l2.
        Using standard As ActionNA = Shown(New ActionNA(action, "", False, New Bitmap(8, 8)))
            Assert.Equal("Please Upgrade to Professional Edition", standard.GroupPanel1.Text)
            Assert.Equal("Upgrade...", standard.bBuy.Text)
            Assert.NotNull(standard.bBuy.Image)
            Assert.Contains("not avilable in Standard Edition", standard.l1.Text)
            Assert.False(standard.l2.Visible)
            standard.FindForm().Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub HelpImageAddsTheSeeItHereLink()
        Dim action As New Layer
        ' Not shown on a form, since only Text is read. A help image as the fourth argument
        ' appends the See it here link inside the same paragraph.
        Using panel As New ActionNA(action, "add a layer", True, New Bitmap(8, 8))
            Assert.Equal("<p>With <b>Layer</b> you can add a layer. <a>See it here...</a></p>", panel.l2.Text)
        End Using
    End Sub

End Class
'class ActionNATests
