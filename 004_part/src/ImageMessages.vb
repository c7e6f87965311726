Namespace My.Resources
    ''' <summary>
    ''' Resource name patterns and messages of <see cref="ResourceImages"/>.
    ''' </summary>
    Friend Module ImageMessages
        Friend Const ImagesDllReadIconRes As String = "{0}.{1}"
        Friend Const ImagesDllFindIconResource As String = "Icon resource not found ( "
        Friend Const ImagesDllGetIconResError As String = "Cannot read icon resource ("
        Friend Const ImagesDllReadImageRes As String = "{0}.{1}"
        Friend Const ImagesDllFindImageResource As String = "Image resource {1} not found in {0} ({2})."
        Friend Const ImagesDllImageResFileName As String = "the image resources"
        Friend Const ImagesDllReadImagesError As String = ": cannot read the image resource."
        Friend Const ResourceNotFound As String = "Resource {0} not found in {1}."
        Friend Const CantReadAvailableImageFile As String = "Cannot read image {0} from {1}."
    End Module
End Namespace
