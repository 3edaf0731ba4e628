' Declares SR06_LCD_2T_plus as an empty Friend class inside My.Resources.
Option Strict On
Option Explicit On

Namespace My.Resources
    
    Friend Class SR06_LCD_2T_plus
    End Class
End Namespace
