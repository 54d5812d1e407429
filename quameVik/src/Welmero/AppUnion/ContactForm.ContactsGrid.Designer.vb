Imports Welmero.CoreFoundation
Imports Welmero.Components
Namespace Welmero.AppUnion
Partial Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents dgvContacts As Welmero.Components.tbDataGridView
End Class
End Namespace
