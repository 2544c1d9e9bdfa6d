' The images that the designers take from My.Resources (My\Resources.resx).
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("EvvoLin.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property P_TypeHoriz_Lg_N2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("P_TypeHoriz_Lg_N2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnDBInfo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnDBInfo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnFamilyRecord() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnFamilyRecord", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnFamilyTree() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnFamilyTree", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnIndRecord() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnIndRecord", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnNew() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnNew", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnReports() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnReports", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnWebPages() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnWebPages", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnWinFamilycom() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnWinFamilycom", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ed_align_center() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ed_align_center", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ed_align_left() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ed_align_left", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ed_align_right() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ed_align_right", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ed_copy() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ed_copy", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ed_format_bold() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ed_format_bold", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ed_format_italic() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ed_format_italic", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ed_format_underline() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ed_format_underline", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ed_list_bullet() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ed_list_bullet", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ed_paste() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ed_paste", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mnuExit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuExit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mnuOpen() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuOpen", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mnuSaveAs2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuSaveAs2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property preview() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("preview", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property scissors2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("scissors2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
