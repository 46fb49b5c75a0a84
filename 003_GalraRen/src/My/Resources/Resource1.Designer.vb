Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class for the texts of Resource1.resx.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Resource1

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GalraRen.Resource1", GetType(Resource1).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  The prayer declared when no line is typed.
        '''</summary>
        Friend Shared ReadOnly Property DefaultPrayer1() As String
            Get
                Return ResourceManager.GetString("DefaultPrayer1")
            End Get
        End Property
    End Class
End Namespace
