' Stand-in for the Windows Forms controls of the StrataFrame application framework
' (MicroFour.StrataFrame.UI.Windows.Forms), which can't be had here.

Namespace MicroFour.StrataFrame.UI.Windows.Forms

    Public Class StandardForm
        Inherits Form

        Public Property PrimaryBusinessObject As Business.BusinessLayer
        Public Property AutoShowSaveChangesMessage As Boolean = True
    End Class

    Public Class Button
        Inherits System.Windows.Forms.Button

        Public Property ParentContainer As ContainerControl
    End Class

End Namespace
