''' <summary>
''' Declares one parameterless CleanUp method for implementing classes.
''' </summary>
Public Interface ICleanUp
    Sub CleanUp()
End Interface
