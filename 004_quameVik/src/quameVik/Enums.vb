Imports quameVik.Components

Namespace quameVik

End Namespace
