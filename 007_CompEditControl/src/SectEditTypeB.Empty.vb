Imports SteelProject

Partial Public Class SectEditTypeB
    Inherits System.Windows.Forms.UserControl


End Class
