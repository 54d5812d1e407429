' Names sync progress stages, from preparation through completion, plus deletion.
Namespace Welmero.AppUnion
Public Enum ProgressAction
    SyncPrepair
    Prepair
    CreateThumbnail
    Transfer
    UpdateDatabase
    Completed
    Delete
End Enum
End Namespace
