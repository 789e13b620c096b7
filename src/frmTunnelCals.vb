' Tunnel lining design: lining forces and displacements per node, result view selector and report menus.
Public Class frmTunnelCals

End Class
