' Declares the public class frmLaunchpad, with no members, in namespace ValraRo.
Namespace ValraRo
Public Class frmLaunchpad
End Class
End Namespace
