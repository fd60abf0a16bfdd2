''' <summary>
''' Declare statements are implicitly Shared, so callers use InternetGetConnectedState without
''' creating an instance.
''' </summary>
Friend Class SafeNativeMethods

#Region "Methods"

    ''' <summary>
    ''' Private so the class cannot be instantiated from outside.
    ''' </summary>
    Private Sub New()
        ' SafeNativeMethods constructor
    End Sub

#End Region

#Region "Win32"

    ''' <summary>
    ''' Gets the current Connected State status of the computer.
    ''' </summary>
    ''' <param name="lpdwFlags">Pointer to a variable of type ConnStates that receives the connected state of the machine.</param>
    ''' <param name="dwReserved">Reserved for future use; should be zero.</param>
    ''' <returns>Returns TRUE if computer is connected to a network or false otherwise.</returns>
    ''' <remarks>
    ''' InternetGetConnectedState is documented to be used only occasionally:
    ''' Many of the problems encountered while using the InternetGetConnectedState function are a result of applications attempting to use the function to determine when they should attempt to connect to the Internet. Applications should simply try to connect and fail with an appropriate error message that tells the user to verify whether there is a connection to the Internet.
    ''' </remarks>
    Friend Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef lpdwFlags As Integer, ByVal dwReserved As Integer) As Integer

#End Region

End Class
