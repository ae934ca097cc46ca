' Stand-in for the DevExpress XtraEditors controls that Form1 declares (no registry serves them):
' each is the plain Windows Forms control of the same kind.
Namespace DevExpress.XtraEditors

    Public Class SimpleButton
        Inherits Button
    End Class

    Public Class CheckEdit
        Inherits CheckBox
    End Class

    Public Class PanelControl
        Inherits Panel
    End Class

End Namespace
