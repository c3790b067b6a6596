Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to the images in My/Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BEAMPAApp.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetBitmap(ByVal name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property baulP1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("baulP1")
            End Get
        End Property

        Friend ReadOnly Property dsp12aP1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("dsp12aP1")
            End Get
        End Property

        Friend ReadOnly Property dollarP1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("dollarP1")
            End Get
        End Property

        Friend ReadOnly Property gridP1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("gridP1")
            End Get
        End Property

        Friend ReadOnly Property logopelbefen() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("logopelbefen")
            End Get
        End Property

        Friend ReadOnly Property banderaeuopeacolor() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("banderaeuopeacolor")
            End Get
        End Property

        Friend ReadOnly Property LOGOCSIC() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("LOGOCSIC")
            End Get
        End Property

    End Module

End Namespace
