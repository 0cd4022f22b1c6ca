Namespace Global

    ''' <summary>
    ''' Stand-in art: the program's pictures are missing, so every image here is a blank (transparent)
    ''' 16 x 16 placeholder, a new one on each call.
    ''' </summary>
    Friend NotInheritable Class ImageResources

        Private Shared Function Blank() As Bitmap
            Return New Bitmap(16, 16)
        End Function

        Friend Shared Function BulletDelete() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Cancel16() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Cancel_ws() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function CheckAllIcon() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function ClearIcon() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Clipboard() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Delete() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function DeleteIcon() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function DoorOpen() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function DownloadIcon() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Edit() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Folder() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Go() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Group() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function OpeFolder() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function PageIcon() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function PayPalLogo() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function PayPalLogoOff() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function PictureBox3ImageBuy() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function PlayerIcon() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function PlaylistIcon() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Properties() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Refresh() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Search() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function SearchIcon() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function UncheckAllIcon() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function Video() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function YouTube() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function YtcApplication() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function _09_Simple_Black_Basic_Pack() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function _20_Open_Form_ws() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function _20_Save_Form_ws() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function _24_worklistinserter() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function _32() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function _64() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function _Default() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function bell_16x16() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function closeIcon_white() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function down_arrow() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function downloads() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function export_form() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function green_add() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function gtk_home() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function heart() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function lightnin16() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function ligne() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function logo2() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function okbtn() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function premiumProgram() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function premiumProgram_light() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function premiumProgram_upgrade() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function upload_icon_diag() As Bitmap
            Return Blank()
        End Function

        Friend Shared Function yellow_arrow() As Bitmap
            Return Blank()
        End Function

    End Class

End Namespace
