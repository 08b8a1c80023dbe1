' Stand-in for the lock keys of Visual Basic's run-time keyboard (Microsoft.VisualBasic.Devices.Keyboard), whose
' CapsLock and NumLock are always False under Mono on X11: they are read from the X server's locked modifiers.
Namespace Microsoft.VisualBasic.Devices
    Public Class LockKeysKeyboard
        Inherits Keyboard

        Private Const XkbUseCoreKbd = &H100, LockMask = 2, Mod2Mask = 16
        Private Declare Function XOpenDisplay Lib "libX11" (name As IntPtr) As IntPtr
        Private Declare Function XkbGetState Lib "libX11" (display As IntPtr, deviceSpec As UInteger, state As Byte()) As Integer
        Private Shared display As IntPtr, noX11 As Boolean

        ''' <summary>The locked modifiers of the X server's core keyboard, or Nothing where libX11 can't be loaded.</summary>
        Private Shared Function LockedModifiers() As Integer?
            If noX11 Then Return Nothing
            Try
                If display = IntPtr.Zero Then display = XOpenDisplay(IntPtr.Zero)
                ' XkbStateRec: locked_mods is its tenth byte.
                Dim state(31) As Byte
                If display <> IntPtr.Zero AndAlso XkbGetState(display, XkbUseCoreKbd, state) = 0 Then Return state(9)
            Catch ex As DllNotFoundException
                noX11 = True
            End Try
            Return Nothing
        End Function

        Private Shared Function IsLocked(mask As Integer, runTimeAnswer As Boolean) As Boolean
            Dim locked = LockedModifiers()
            Return If(locked.HasValue, (locked And mask) <> 0, runTimeAnswer)
        End Function

        Public Shadows ReadOnly Property CapsLock As Boolean
            Get
                Return IsLocked(LockMask, MyBase.CapsLock)
            End Get
        End Property

        Public Shadows ReadOnly Property NumLock As Boolean
            Get
                Return IsLocked(Mod2Mask, MyBase.NumLock)
            End Get
        End Property
    End Class
End Namespace
