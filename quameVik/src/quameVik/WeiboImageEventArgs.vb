Namespace quameVik

''' <summary>
''' Asks for a screenshot to share: whether it is to be taken inside the phone's shell picture;
''' the one who takes it puts the picture in Image.
''' </summary>
Public Class WeiboImageEventArgs
    Inherits EventArgs

    Public Property HasFrame As Boolean
    Public Property Image As Image

End Class

End Namespace
