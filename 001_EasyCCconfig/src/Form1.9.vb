Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Despite its prefix, this is declared as a Button, not a CheckBox. Handlers must use Click,
    ''' and it has no Checked state. Changing its type would break any Handles clause or code
    ''' written against the Button type.
    ''' </summary>
    Friend WithEvents chk_cdisableall As System.Windows.Forms.Button
End Class
