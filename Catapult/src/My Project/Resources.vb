' My.Resources of the App: the six button images of the dialogs. The original art is not in the
' project, so each image is a blank (transparent) placeholder of 32 x 32 pixels.
Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly Property Eyes4 As Bitmap = New Bitmap(32, 32)
        Friend ReadOnly Property _31 As Bitmap = New Bitmap(32, 32)
        Friend ReadOnly Property ICON_243 As Bitmap = New Bitmap(32, 32)
        Friend ReadOnly Property WAYOUT As Bitmap = New Bitmap(32, 32)
        Friend ReadOnly Property Gears As Bitmap = New Bitmap(32, 32)
        Friend ReadOnly Property W95MBX04 As Bitmap = New Bitmap(32, 32)
    End Module
End Namespace
