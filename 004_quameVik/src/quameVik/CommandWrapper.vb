Imports quameVik.CoreFoundation

Namespace quameVik

End Namespace
