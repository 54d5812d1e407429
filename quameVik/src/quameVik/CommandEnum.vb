Namespace quameVik


End Namespace
