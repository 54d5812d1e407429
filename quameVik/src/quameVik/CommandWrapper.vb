Imports Welmero.CoreFoundation

Namespace quameVik

End Namespace
