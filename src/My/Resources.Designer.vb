Namespace My.Resources

    ''' <summary>
    ''' The program's images, embedded from My/Resources. The art is missing, so each is a blank
    ''' placeholder of the size the windows were laid out for.
    ''' </summary>
    Friend Module Resources

        Private Function GetImage(ByVal Name As String) As System.Drawing.Bitmap
            Return New System.Drawing.Bitmap(GetType(Resources).Assembly.GetManifestResourceStream(Name & ".png"))
        End Function

        Friend ReadOnly Property LoginBG() As System.Drawing.Bitmap
            Get
                Return GetImage("LoginBG")
            End Get
        End Property

        Friend ReadOnly Property _IN() As System.Drawing.Bitmap
            Get
                Return GetImage("IN")
            End Get
        End Property

        Friend ReadOnly Property OUT() As System.Drawing.Bitmap
            Get
                Return GetImage("OUT")
            End Get
        End Property
    End Module
End Namespace
