' Replacement for OpenTK.GLControl, whose package is not served: a Windows Forms control that
' hands the OpenGL work to OpenTK 2.0.0, on the X11 window of its own handle under Mono.
Imports System.Reflection
Imports System.Windows.Forms
Imports OpenTK.Graphics
Imports OpenTK.Platform

Namespace OpenTK

    Public Class GLControl
        Inherits UserControl

        Private windowInfoValue As IWindowInfo
        Private contextValue As IGraphicsContext

        ''' <summary>The X11 window info of this control's handle, from Mono's XplatUIX11.</summary>
        Public ReadOnly Property WindowInfo As IWindowInfo
            Get
                If windowInfoValue Is Nothing Then
                    Dim x11 As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11")
                    Dim field = Function(name As String) x11.GetField(name, BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
                    windowInfoValue = Utilities.CreateX11WindowInfo(field("DisplayHandle"), field("ScreenNo"), Handle, field("RootWindow"), IntPtr.Zero)
                End If
                Return windowInfoValue
            End Get
        End Property

        ''' <summary>A context on WindowInfo, made current on the calling thread.</summary>
        Public ReadOnly Property Context As IGraphicsContext
            Get
                If contextValue Is Nothing Then
                    contextValue = New GraphicsContext(GraphicsMode.Default, WindowInfo)
                    contextValue.MakeCurrent(WindowInfo)
                End If
                Return contextValue
            End Get
        End Property

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso contextValue IsNot Nothing Then contextValue.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
