Option Strict On
Option Explicit On

Partial Public Class Apply_WhoWeFund

    '''<summary>
    '''topMenu control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents topMenu As Global.Menu_ApplyTop

    '''<summary>
    '''helpMenu control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents helpMenu As Global.Menu_Apply
End Class
