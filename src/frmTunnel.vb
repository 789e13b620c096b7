' Tunnel cross-section (lining) generator.
Public Class frmTunnel

End Class
