Imports quameVik.Database

Namespace quameVik


End Namespace
