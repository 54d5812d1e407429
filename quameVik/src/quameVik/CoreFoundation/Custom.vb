Imports quameVik

Namespace Welmero.CoreFoundation

End Namespace
