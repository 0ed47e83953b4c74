''' <summary>
''' Empty subclasses of GroupBox, TabPage and TabControl that add no behaviour.
''' </summary>
Public Class DratefenGroupBox
    Inherits System.Windows.Forms.GroupBox
End Class

Public Class DratefenTabPage
    Inherits System.Windows.Forms.TabPage
End Class

Public Class DratefenTabControl
    Inherits System.Windows.Forms.TabControl
End Class
