Option Strict On
Option Explicit On

Namespace My.Resources

    'The program's pictures: blank placeholders for the art that the first commit did not hold.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private Function Blank() As Global.System.Drawing.Bitmap
            Dim picture As New Global.System.Drawing.Bitmap(64, 64)
            Using g As Global.System.Drawing.Graphics = Global.System.Drawing.Graphics.FromImage(picture)
                g.Clear(Global.System.Drawing.Color.White)
            End Using
            Return picture
        End Function

        Friend ReadOnly Property NoImageAvailiable() As Global.System.Drawing.Bitmap
            Get
                Return Blank()
            End Get
        End Property

        Friend ReadOnly Property SEAL() As Global.System.Drawing.Bitmap
            Get
                Return Blank()
            End Get
        End Property
    End Module
End Namespace
