Imports System.Reflection

' WinForms controls are made on the test threads, and Mono's WinForms serves one thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Bitmaps to feed the layer, and a way to raise a control's protected On... methods as the
''' control itself does when a user acts on it.
''' </summary>
Friend Module Helpers

    Friend Function Solid(ByVal aWidth As Integer, ByVal aHeight As Integer, ByVal aColor As Color) As Bitmap
        Dim bmp As New Bitmap(aWidth, aHeight, Imaging.PixelFormat.Format32bppArgb)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(aColor)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' Each pixel tells where it stands: red is 2x, green is 4y.
    ''' </summary>
    Friend Function Pattern(ByVal aWidth As Integer, ByVal aHeight As Integer) As Bitmap
        Dim bmp As New Bitmap(aWidth, aHeight, Imaging.PixelFormat.Format32bppArgb)
        For y As Integer = 0 To aHeight - 1
            For x As Integer = 0 To aWidth - 1
                bmp.SetPixel(x, y, Color.FromArgb(2 * x, 4 * y, 0))
            Next
        Next
        Return bmp
    End Function

    Friend Function Pixel(ByVal aImage As Image, ByVal aX As Integer, ByVal aY As Integer) As Integer
        Return CType(aImage, Bitmap).GetPixel(aX, aY).ToArgb()
    End Function

    Friend Sub Raise(ByVal aControl As Control, ByVal aMethod As String, ByVal aArgs As EventArgs)
        aControl.GetType().GetMethod(aMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(aControl, New Object() {aArgs})
    End Sub

    Friend Sub ClickAt(ByVal aControl As Control, ByVal aX As Integer, ByVal aY As Integer)
        Raise(aControl, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, aX, aY, 0))
    End Sub

End Module
'module Helpers
