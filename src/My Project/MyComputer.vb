Namespace My
    Partial Friend Class MyComputer
        Private ReadOnly lockKeys As New Microsoft.VisualBasic.Devices.LockKeysKeyboard

        ''' <summary>The keyboard whose CapsLock and NumLock also work under Mono on X11.</summary>
        Public Shadows ReadOnly Property Keyboard As Microsoft.VisualBasic.Devices.LockKeysKeyboard
            Get
                Return lockKeys
            End Get
        End Property
    End Class
End Namespace
