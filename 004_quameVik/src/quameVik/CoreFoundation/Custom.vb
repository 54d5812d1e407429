Imports quameVik

Namespace quameVik.CoreFoundation

End Namespace
