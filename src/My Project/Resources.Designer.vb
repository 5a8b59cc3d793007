Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to the resources of My Project/Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("MeaningExtractionHelper.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property stoplist_english() As String
            Get
                Return ResourceManager.GetString("stoplist_english", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frenchstoplist() As String
            Get
                Return ResourceManager.GetString("frenchstoplist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property italianstoplist() As String
            Get
                Return ResourceManager.GetString("italianstoplist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property germanstoplist() As String
            Get
                Return ResourceManager.GetString("germanstoplist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property spanishstoplist() As String
            Get
                Return ResourceManager.GetString("spanishstoplist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property czechstoplist() As String
            Get
                Return ResourceManager.GetString("czechstoplist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property hungarianST() As String
            Get
                Return ResourceManager.GetString("hungarianST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property polishST() As String
            Get
                Return ResourceManager.GetString("polishST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property russianstoplist() As String
            Get
                Return ResourceManager.GetString("russianstoplist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property persianST() As String
            Get
                Return ResourceManager.GetString("persianST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bulgarianST() As String
            Get
                Return ResourceManager.GetString("bulgarianST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property turkishstoplist() As String
            Get
                Return ResourceManager.GetString("turkishstoplist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conversions() As String
            Get
                Return ResourceManager.GetString("conversions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property default_conversions_italian() As String
            Get
                Return ResourceManager.GetString("default_conversions_italian", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property default_conversions_turkish() As String
            Get
                Return ResourceManager.GetString("default_conversions_turkish", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dontdaterobots() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dontdaterobots", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property robots() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("robots", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _loop() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("_loop", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
