Imports Welmero.Components

Namespace quameVik

End Namespace
