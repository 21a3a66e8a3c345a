Partial Public Class ucEdit
    Inherits System.Windows.Controls.UserControl

    '####################################################
    ' TAB  Brandschutzanlagen
    '####################################################

End Class
