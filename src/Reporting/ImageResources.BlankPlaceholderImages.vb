Namespace Reporting

    ''' <summary>
    ''' The images the files read after Variable_NoNumbers. The first commit holds neither these
    ''' resources nor their names, so each is a blank placeholder.
    ''' </summary>
    Partial Friend Module ImageResources

        Private Function BlankImage() As System.Drawing.Bitmap
            Return New System.Drawing.Bitmap(16, 16)
        End Function

        Friend ReadOnly Property VarName_Sort As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property VarName_SortNum As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Variable_Right As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Variable_Right2 As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Variable_Selection_Button As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Variable_Top As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Variable_Up As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Video_Small As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Window_Gallery As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Window_Output As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Zoom_Minus_Gold As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Zoom_Minus_Red As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Zoom_Minus_White As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Zoom_Plus_Gold As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Zoom_Plus_Red As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property Zoom_Plus_White As System.Drawing.Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

    End Module
End Namespace
