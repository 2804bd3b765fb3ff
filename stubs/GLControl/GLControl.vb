' Stand-in for OpenTK.GLControl, which no package served here holds for OpenTK 2.0.
' A control that owns a real OpenGL context on its own window (WGL on Windows, GLX on Mono's
' X11 driver), with only what the Viewer uses: VSync, MakeCurrent and SwapBuffers.
Imports System.Reflection
Imports OpenTK.Graphics
Imports OpenTK.Platform

Namespace Global.OpenTK

    Public Class GLControl
        Inherits UserControl

        Private glContext As GraphicsContext
        Private glWindow As IWindowInfo
        Private swapVSync As Boolean = True

        Public Sub New()
            ' Only the native backend can draw into a window it did not create.
            Toolkit.Init(New ToolkitOptions With {.Backend = PlatformBackend.PreferNative})
            SetStyle(ControlStyles.Opaque Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        ' The designer sets it before the context exists, so it is kept and applied on creation.
        Public Property VSync As Boolean
            Get
                Return swapVSync
            End Get
            Set(value As Boolean)
                swapVSync = value
                If glContext IsNot Nothing Then glContext.SwapInterval = If(value, 1, 0)
            End Set
        End Property

        Public Sub MakeCurrent()
            If glContext Is Nothing Then CreateControl()
            If glContext IsNot Nothing Then glContext.MakeCurrent(glWindow)
        End Sub

        Public Sub SwapBuffers()
            If glContext IsNot Nothing Then glContext.SwapBuffers()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            DestroyContext()
            glWindow = CreateWindowInfo()
            Dim mode = GraphicsMode.Default
            ' Mono's X11 windows have no alpha channel: ask for the colour depth their visual has.
            If Not Configuration.RunningOnWindows Then
                mode = New GraphicsMode(New ColorFormat(8, 8, 8, 0), mode.Depth, mode.Stencil, mode.Samples, mode.AccumulatorFormat, mode.Buffers, mode.Stereo)
            End If
            glContext = New GraphicsContext(mode, glWindow)
            glContext.MakeCurrent(glWindow)
            glContext.LoadAll()
            glContext.SwapInterval = If(swapVSync, 1, 0)
            MyBase.OnHandleCreated(e)
        End Sub

        ' Mono's X11 driver restacks a form's children when it shows the form, but passes over the
        ' windows not mapped at that moment (hidden controls, labels with no text yet). Those keep
        ' the stacking of their creation, under this window, which is created after them because
        ' the designer adds it last, behind every sibling; so it is lowered beneath them.
        Protected Overrides Sub OnParentVisibleChanged(e As EventArgs)
            MyBase.OnParentVisibleChanged(e)
            If Not Configuration.RunningOnWindows Then Type.GetType("System.Windows.Forms.XplatUI, System.Windows.Forms").GetMethod("SetZOrder", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, New Object() {Handle, IntPtr.Zero, False, True})
        End Sub

        Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
            MyBase.OnHandleDestroyed(e)
            DestroyContext()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            If glContext IsNot Nothing Then glContext.Update(glWindow)
            MyBase.OnResize(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If glContext Is Nothing Then e.Graphics.Clear(BackColor)
            MyBase.OnPaint(e)
        End Sub

        Private Function CreateWindowInfo() As IWindowInfo
            If Configuration.RunningOnWindows Then Return Utilities.CreateWindowsWindowInfo(Handle)
            ' Mono's X11 driver keeps its display connection in private static fields.
            Dim driver = Type.GetType("System.Windows.Forms.XplatUIX11, System.Windows.Forms")
            Dim flags = BindingFlags.Static Or BindingFlags.NonPublic
            Dim display = CType(driver.GetField("DisplayHandle", flags).GetValue(Nothing), IntPtr)
            Dim root = CType(driver.GetField("RootWindow", flags).GetValue(Nothing), IntPtr)
            Dim screen = CInt(driver.GetField("ScreenNo", flags).GetValue(Nothing))
            Return Utilities.CreateX11WindowInfo(display, screen, Handle, root, IntPtr.Zero)
        End Function

        Private Sub DestroyContext()
            If glContext IsNot Nothing Then glContext.Dispose() : glContext = Nothing
            If glWindow IsNot Nothing Then glWindow.Dispose() : glWindow = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then DestroyContext()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
