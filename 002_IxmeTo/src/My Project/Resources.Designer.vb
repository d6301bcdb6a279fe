Namespace My.Resources

    ''' <summary>
    ''' The part's resources (My Project\Resources.resx), in the form the resource designer generates.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("IxmeTo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Pic1ChairImage() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pic1ChairImage", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Pic1GusImage() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pic1GusImage", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Pic1NoImageSF() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pic1NoImageSF", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Pic2Chair2Image() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pic2Chair2Image", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Pic2Gus1Image() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pic2Gus1Image", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Pic2Gus1ImageSF() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pic2Gus1ImageSF", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Pic2Gus2Image() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pic2Gus2Image", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Pic2NoImage() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pic2NoImage", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property PicGusImageSF() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PicGusImageSF", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property GuyLug_Single() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GuyLug_Single", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property GuyLug_Double() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GuyLug_Double", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TMD() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TMD", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property STK_SPELT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("STK_SPELT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property STK_CLIPS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("STK_CLIPS", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ExceptionImage() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ExceptionImage", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DampingPad() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DampingPad", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DM_TAKEUP() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DM_TAKEUP", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DM_JJ_SPELT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DM_JJ_SPELT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DM_JJ_CLIPS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DM_JJ_CLIPS", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DM_JE_SPELT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DM_JE_SPELT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Breech_Stiffener() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Breech_Stiffener", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Breech_Repad() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Breech_Repad", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property AISC_360_10_Fatigue_Diagram() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AISC_360_10_Fatigue_Diagram", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_1B_1_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_1B_1_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_1B_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_1B_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_1C_1_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_1C_1_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_1C_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_1C_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_2A_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_2A_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_2B_1_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_2B_1_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_2B_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_2B_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_2C_1_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_2C_1_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_2C_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_2C_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_3A_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_3A_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_4B_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_4B_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Fig_4C_Extrapolated() As String
            Get
                Return ResourceManager.GetString("Fig_4C_Extrapolated", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Figure_1A_Original() As String
            Get
                Return ResourceManager.GetString("Figure_1A_Original", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Figure_3B_Original() As String
            Get
                Return ResourceManager.GetString("Figure_3B_Original", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Figure_3C_Original() As String
            Get
                Return ResourceManager.GetString("Figure_3C_Original", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Figure_4A_Original() As String
            Get
                Return ResourceManager.GetString("Figure_4A_Original", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
