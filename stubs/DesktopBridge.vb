Namespace DesktopBridge
End Namespace
