Module ModuleShare
    ''' <summary>
    ''' Returns True for a key that the page box drops: anything but a digit or a control key such as
    ''' Backspace and Enter.
    ''' </summary>
    Public Function IsKeyNumeric(ByVal keyChar As Char) As Boolean
        Return Not (Char.IsDigit(keyChar) OrElse Char.IsControl(keyChar))
    End Function
End Module
