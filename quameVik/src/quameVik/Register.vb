Namespace quameVik

End Namespace
